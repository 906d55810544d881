' Reports page views to Google Analytics by building a legacy __utm.gif tracking URL and fetching
' it on a separate background thread, so the caller never waits on the network. The public track
' and report routines turn an application ID and optional log text into a pseudo page path.
' GA_Send limits concurrency using the shared GA_Active_Threads counter, which each worker thread
' increments and decrements. The worker retries a failed fetch and logs its outcome.
Imports System.Web

Module Module_GA

    Public Sub GA_Send(ByVal my_Page As String)
        Dim GA_URL As String

        Try
            ' The test is strictly greater, so a send still goes ahead when the count equals the
            ' maximum.
            If GA_Active_Threads > GA_Max_Threads Then
                Update_LOG("[WARNING] GA_Send(" & my_Page & "): too many threads (" & GA_Active_Threads & ")", False, "", False)
                Return
            End If
            Dim my_Random As New Random
            ' Appends "0" to a random nine-digit number to make a ten-digit visitor number, so
            ' 123456789 becomes "1234567890".
            Dim cookieNumber As String = my_Random.Next(100000000, 999999999).ToString & "0"
            ' Seconds since the Unix epoch, converted to an integer for the cookie timestamps.
            Dim strSeconds As Integer = Date.UtcNow.Subtract(New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds
            ' The utmcc parameter carries a made-up __utma cookie that reuses the visitor number
            ' and uses the same timestamp for the first, previous and current visit. This makes
            ' every hit look like a new direct visit.
            GA_URL = "http://www.google-analytics.com/__utm.gif?utmwv=4.7.2" _
            & "&utmn=" & cookieNumber _
            & "&utmhn=" & GA_Domain _
            & "&utmcs=UTF-8" _
            & "&utmsr=-" _
            & "&utmsc=-" _
            & "&utmul=en-us" _
            & "&utmje=0" _
            & "&utmfl=-" _
            & "&utmdt=-" _
            & "&utmhid=" & my_Random.Next(1000000000) _
            & "&utmr=-" _
            & "&utmp=" & HttpUtility.UrlEncode(my_Page) _
            & "&utmac=" & GA_ID _
            & "&utmcc=__utma%3D1." & cookieNumber & "." & strSeconds & "." & strSeconds & "." & strSeconds & ".2%3B%2B__utmz%3D1." & strSeconds & ".1.1.utmcsr%3D(direct)%7Cutmccn%3D(direct)%7Cutmcmd%3D(none)%3B"

            Try
                Dim myThread As New System.Threading.Thread(AddressOf GA_Thread)
                myThread.Priority = Threading.ThreadPriority.Normal
                myThread.Start(GA_URL)
            Catch ex As Exception
                Update_LOG("[ERROR] GA_Send.Thread(" & my_Page & "): " & ex.Message, False, "", False)
            End Try

        Catch ex As Exception
            Update_LOG("[ERROR] GA_Send(" & my_Page & "): " & ex.Message, False, "", False)
        End Try
    End Sub

    Public Sub GA_Track_APP()

        Try
            GA_Send("/trackApp?ID=" & GA_Generate_APP_ID())

        Catch ex As Exception
        End Try
    End Sub

    Public Sub GA_Report_LOG(ByVal my_LOG As String)

        Try
            ' Spaces become underscores here, and GA_Send then URL-encodes the whole path.
            GA_Send("/reportAPP?ID=" & GA_Generate_APP_ID() & "&LOG=" & my_LOG.Replace(" ", "_"))

        Catch ex As Exception
        End Try
    End Sub

    Public Sub GA_Report_ERR(ByVal my_LOG As String)

        Try
            GA_Send("/reportERR?ID=" & GA_Generate_APP_ID() & "&LOG=" & my_LOG.Replace(" ", "_"))

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For example, name "My App", command-line or autostart mode, version "1.2" and the donate
    ''' flag give "MyAppCL_1.2.D". Any error gives "".
    ''' </summary>
    Private Function GA_Generate_APP_ID() As String

        Try
            Dim TEMP_CL As String = ""
            If DAT_Command = True Or DAT_Autostart = True Then
                TEMP_CL = "CL"
            End If

            Dim TP_STR As String = PRG_Name.Replace(" ", "") & TEMP_CL & "_" & PRG_Version
            If PRG_Donate = True Then TP_STR = TP_STR & ".D"

            Return TP_STR

        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub GA_Thread(ByVal my_URL As String)

        Try
            Dim timeout As Integer = 0

            ' Counts this worker toward the limit that GA_Send checks.
            System.Threading.Interlocked.Increment(GA_Active_Threads)
            Do
                If PRG_Exit = True Then Return
                ' Counts attempts. After the third failed fetch the counter reaches 3 and the loop
                ' throws "timeout".
                timeout = timeout + 1

                Dim arrPageHTML As Byte() = Nothing
                Using objWebClient As New System.Net.WebClient()
                    objWebClient.Headers.Add(Net.HttpRequestHeader.UserAgent, "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/34.0.1847.116 Safari/537.36")
                    Try
                        arrPageHTML = objWebClient.DownloadData(my_URL)
                    Catch ex As Exception
                        ' Failures are told apart by message text. A 404 or 503 is rethrown to the
                        ' outer handler to be logged without a retry, and a 407 ends quietly. Any
                        ' other failure leaves the array empty and is retried.
                        If ex.Message.Contains("404") Then
                            Throw New Exception("404 not found")
                        ElseIf ex.Message.Contains("503") Then
                            Throw New Exception("503 too many requests")
                        ElseIf ex.Message.Contains("407") Then
                            Exit Do
                        End If
                    End Try
                End Using

                If Not arrPageHTML Is Nothing Then Exit Do
                If timeout > 2 Then Throw New Exception("timeout")

                System.Threading.Thread.Sleep(500)
                Application.DoEvents()
            Loop
            System.Threading.Interlocked.Decrement(GA_Active_Threads)

        Catch ex As Exception
            Update_LOG("ERROR [Thread_Download_Page(" & my_URL & ")] [" & ex.Message & "] " & ex.StackTrace, False, "", False)
            System.Threading.Interlocked.Decrement(GA_Active_Threads)
        End Try
    End Sub

End Module
