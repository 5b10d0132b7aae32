Imports System.Windows.Forms
'Change namespace above to your namespace.
Public Class dreamKey
    '-------------------------------------------------------------
    ' DreamKey 
    ' This code was designed to be able to just copy and pasted
    ' with the minimum of effort into your project.
    ' Usage: If dreamKey.runDreamKey() Then
    ' End If
    '-------------------------------------------------------------
    Public Shared Function runDreamKey() As Boolean
        ' Returns works. It is True when the key is already valid. During a trial it starts True,
        ' and a later CheckDreamKey result after a code is entered replaces it.
        Dim keyIsValid As Boolean = False

        ' DreamKey definitions        
        '
        ' Configure the Trial here:
        ' Change the variable below to the number of times that the user is
        ' allowed to use the software for before requiring activation.
        ' The more uses you allow, the easier the policy is for the
        ' person who is paying but at the expense of compromised security
        ' and possibly a lack of incentive to purchase.
        ' ******We recommend that you use between 1 and 29 trials,
        ' trial_uses variable can also be 0 for no grace period.
        Dim trial_uses As Integer = 2

        ' Stays 0 when trial_uses is 0, because CheckTrialsLeft then skips the DLL. The user then
        ' goes straight to the activation prompt without the expired message.
        Dim trialsLeft As Integer = 0

        Dim promptForActivation As Boolean = True

        Dim works As Boolean

        Dim returner As Boolean

        '-------------------------------------------------------------
        ' The Code below takes care of this for you automatically,
        ' just copy and paste wherever you want to require
        ' program activation before running.
        '-------------------------------------------------------------
        Dim company_URL As String = "www.vendor.example"
			'Change above to your website, don't include the http:// prefix.

        Dim grace_period As String

        Dim agresult As Integer = -100
        works = False
        ' Holds DialogResult values as integers. 2 is Cancel and ends the activation loop, and 4
        ' is Retry and repeats it.
        Dim doActivateNow As Integer = 1

        Dim anret As Integer

        Dim DKApi As DkBuild
        DKApi = New DkBuild()
        anret = DKApi.loadDreamKey()

        ' loadDreamKey returns 1 only on a good load, and both negative codes fall through to the
        ' DLL problem message.
        If (anret > 0) Then
            ' The DreamKey did load OK, so continue.
            keyIsValid = DKApi.CheckDreamKey()
            If (keyIsValid) Then
                works = True
            Else
                trialsLeft = DKApi.CheckTrialsLeft(trial_uses)
                ' Will return 0 if grace period has run out.
                If (trialsLeft > 0) Then
                    works = True
                    grace_period = "You may only use this software another " + CStr(trialsLeft) + " times after which it must be activated." + vbCrLf + vbCr + "                     Would you like to activate this software now?"
                    ' ServiceNotification shows the box on the active desktop with no owner
                    ' window, so it can appear before any form of the program exists.
                    doActivateNow = MessageBox.Show(grace_period, "Activate Software?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                    If (doActivateNow = DialogResult.No) Then
                        promptForActivation = False
                    End If
                ElseIf (trial_uses > 0) Then
                    MessageBox.Show("Sorry, you may no longer use this software without first activating it.", "Please Activate Software", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                End If
                ' Also reached after the expired message, because promptForActivation is cleared
                ' only when the user answers No.
                If (promptForActivation) Then
                    Do
                        ' company_URL is passed as the prompt text for the DLL's activation
                        ' dialog.
                        agresult = DKApi.PromptDreamKey(company_URL)

                        If (agresult > 0) Then
                            works = DKApi.CheckDreamKey()
                            If (works) Then
                                MessageBox.Show("Congratulations, the activation was successful, you may now use this software whenever you wish.", "Activation Successful", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                            Else
                                doActivateNow = MessageBox.Show("Sorry, The Activation Code was incorrect, click 'Retry' to try again or 'Cancel' to abort.", "Activation Failed", MessageBoxButtons.RetryCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                            End If
                        ElseIf (agresult = 0) Then
                            ' Sets Cancel so the loop ends once the user cancels the DLL prompt.
                            doActivateNow = 2
                            MessageBox.Show("The software has not been activated. Next time you run this software follow the simple steps to activate it.", "Activation Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)

                        Else
                            doActivateNow = MessageBox.Show("Sorry, an error occurred while activating your software. Click 'Retry' to try again, if the problem persists restart your computer. Please notify us of this error, we apologise for any inconvenience.", "Activation Error", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                        End If
                    Loop Until works Or doActivateNow = 2
                End If
            End If
        Else
            MessageBox.Show("Sorry, a problem occurred while attempting to activate this software. Please check that the DreamKey slss.dll is provided and is the correct version, we apologise for any inconvenience caused.", "Activation DLL Problem!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
        End If
        DKApi.unloadDreamKey()
        returner = works
        Return returner
    End Function
End Class
    ' This code ends here.
