Imports System.Net
Imports System.Windows.Forms.DialogResult

Public Class cWebRegister
    Inherits cNet
#Region "Properties"
    ' ///////////////
    ' PROPERTIES
    ' ///////////////
    'Definition of properties
    Public oReq As cReqRegisterUser

    ' ///////////////
    ' CONSTRUCTORS
    ' ///////////////
#End Region

#Region "Constructors"

    Public Sub New()
        ' Init of Me :
        oReq = New cReqRegisterUser
    End Sub

#End Region

#Region "Methods"

    ' ///////////////
    ' METHODS
    ' ///////////////

    ' -----------------------------------------------------------------
    '  Function Name: Register User
    '
    '  Description  : Send register user request to Web Service
    '                 and catch Web Service response
    '
    '  Parameters   :  No parameter
    '
    '  Return Value :  True if ok, False else
    '
    '  Exceptions   :  Calls AppUpdater exceptions handling module to create AppUpdater exceptions
    '                  Possible exceptions are : - Web exception thrown by Web Service call
    '                                            - Any other exception
    '   ----------------------------------------------------------------

    Public Function RegisterUser() As Boolean
        Dim retval As String
        Dim res As cResult

        Dim strMsg As String
        Dim returncode As DialogResult
        Dim pwdForm As New frmpwd

        Dim hr As HttpWebResponse
        Dim CheckWebException As WebException

        Dim retryProxyAuth As Integer = 0

        Try
            'Get configuration parameters
            'Backup proxy static variable for speed capability of webservice object
            myProxy = cConfig.Proxy
            myURL = cConfig.URL

            Do
                Try
                    'Init Web Services
                    InitWebService()
                    retryProxyAuth += 1
                    retval = mvarUpdateServicesObj.RegisterUser(oReq.GetRequestValue)

                    ' save credentials for next session 
                    If pwdForm.ckrmind.Checked = True Then

                        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyRemind", "1")
                        cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyUser", pwdForm.txtlogin.Text)
                        cUtile.SetProtectedValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyMPD", pwdForm.txtpwd.Text)

                    End If

                    Exit Do

                Catch ex As WebException

                    'For NTLM proxy, a webexception is first thrown by the webmethod in case of proxy authentication required
                    'We can then access response and statuscode of webresponse for this specific exception case
                    'Default action should throw an Appexception

                    If ex.Status = WebExceptionStatus.ProtocolError Then
                        cTrace.TraceError(ex, "", "")

                        CheckWebException = ex
                    Else
                        If ex.InnerException IsNot Nothing Then
                            cTrace.TraceError(ex, ex.InnerException.Message, "")
                            If ex.InnerException.GetType.ToString <> "System.Net.WebException" Then
                                CheckWebException = New WebException(ex.InnerException.Message)
                            Else
                                CheckWebException = ex.InnerException
                            End If
                        Else
                            cTrace.TraceError(ex, "", "")
                            Throw
                        End If
                    End If

                    If CheckWebException.Response Is Nothing Then
                        Throw
                    End If

                    hr = CheckWebException.Response

                    If hr.StatusCode = HttpStatusCode.ProxyAuthenticationRequired Then
                        hr.Close()
                        ' lookup into registry changes...
                        Dim lusr As String = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyUser")
                        Dim lpwd As String = cUtile.GetProtectedValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyMPD")
                        Dim lrm As String = cUtile.GetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyRemind")

                        If Len(lusr) = 0 Or Len(lpwd) = 0 Or lrm <> "1" Or retryProxyAuth >= 2 Then
                            ' we should present a login form (if first time since registry value no filled, if not asked by user form, if third login failed).
                            returncode = pwdForm.ShowDialog()
                            If returncode = System.Windows.Forms.DialogResult.OK Then
                                ' user want to retry : so generate a credentials
                                myCredential = cConfig.GetCredential(pwdForm.txtlogin.Text, pwdForm.txtpwd.Text)
                                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyUser", "")
                                cUtile.SetValue("Software\Lormevan\4902\AOCPhone\Settings", "OnlineUpdateProxyMPD", "")

                            ElseIf returncode = System.Windows.Forms.DialogResult.Cancel Then
                                ' user cancel login window
                                Exit Function
                            End If
                        Else
                            myCredential = cConfig.GetCredential(lusr, lpwd)
                        End If
                    Else
                        Throw ex

                    End If

                End Try
            Loop
            res = New cResult(retval)

            If res.Result = cResult.REGISTER_USER_OK Then
                Return True
            ElseIf res.Result = cResult.REGISTER_USER_ERROR Then
                cTrace.TraceError(res.iError)
            End If

            Return False

        Catch appex As cAppUpdaterException
            strMsg = cAppErr.GetErrMsg(appex)
            cTrace.TraceError(appex, strMsg, "")
            cAppErr.showErr(strMsg)


        Catch webex As WebException
            strMsg = cAppErr.GetErrMsg(webex)
            cTrace.TraceError(webex, strMsg, "")
            cAppErr.showErr(strMsg)

        Catch ex As Exception
            strMsg = cAppErr.GetErrMsg(ex)
            cTrace.TraceError(ex, strMsg, "")
            cAppErr.showErr(strMsg)

        Finally
            'Trace end of register
            cTrace.TraceInfo("End register user")

            cTrace.Terminate()

            pwdForm.Dispose()
        End Try

    End Function
#End Region
End Class
