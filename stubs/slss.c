/*
 * Stand-in for slss.dll, the DreamKey activation DLL that DkBuild declares.
 * It stands in for a licence service, so it always refuses: it loads, but the
 * key is never valid, no trial is left and the activation prompt is cancelled.
 * Built as libslss.so, which Mono loads for "slss.dll".
 */

/* Load: 27 is the only value DkBuild takes as a good load. */
short zv(void) { return 27; }

/* Reads a character of the stored key: there is none, so the status is 0 (error). */
char zh(int handle, short index, short *status) { *status = 0; return '\0'; }

/* Key check: nonzero, not activated. */
short zc(int handle) { return 1; }

/* Activation prompt: 0, cancelled by the user. */
short zu(int handle, const void *promptText) { return 0; }

/* Trials left: none. */
short zw(int handle, short trials) { return 0; }

/* Time left: none. */
short zy(int handle, short unit, int amount) { return 0; }
