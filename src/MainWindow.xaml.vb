' Runs a one-time launch sequence when the button is clicked. If the user answers Yes to the
' prompt, it creates a folder under the profile's AppData, copies a network file into it, and
' starts an executable from a network share. Each step has its own Try block, so a failure writes
' the exception text to the waiting label and the later steps still run.
Imports System.IO
Imports System.Windows

Class MainWindow

    ''' <summary>
    ''' This flag is set before the prompt appears, so any later click does nothing, even after the
    ''' user answers No.
    ''' </summary>
    Dim launched As Boolean = False

    Private Sub BtnClick_Click(sender As Object, e As RoutedEventArgs) Handles BtnClick.Click
        If (launched = False) Then
            launched = True

            Try

                lblWaiting.Opacity = 100

                BtnClick.Visibility = Visibility.Hidden

                Dim answer As MsgBoxResult = MsgBox("Launching AquaEarth...please be patient." + vbCrLf + vbCrLf + _
                                                                          "This could take a few minutes!" + vbCrLf + vbCrLf +
                "Do you agree, not to share this program or any of its files" + vbCrLf +
                "with anyone outside of Contoso Ltd.?" + vbCrLf + vbCrLf +
                "For additional edits to map locations," + vbCrLf +
               "please contact Jane Doe x1234." + vbCrLf + vbCrLf +
                "last updated:  3/19/2025", MsgBoxStyle.YesNo, "AquaEarth")


                If answer = MsgBoxResult.Yes Then

                    ' The path is built by string concatenation from the profile folder, and the
                    ' folder creation and the copy below both build on it.
                    Dim appdata As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + "\AppData"

                    Try
                        Directory.CreateDirectory(appdata + "\LocalLow\Google\GoogleEarth")
                    Catch ex As Exception
                        ' The inner exception is shown when there is one, otherwise the outer one,
                        ' as its full ToString text.
                        lblWaiting.Content = If(ex.InnerException, ex).ToString
                    End Try
                    Try
                        ' The copy runs only when the source exists, and overwrite is True, so an
                        ' existing myplaces.kml in the target folder is replaced.
                        If IO.File.Exists("\\files42.example\SDoc\Product Management\Google Earth\LORRERA Installations.kmz") Then
                            IO.File.Copy("\\files42.example\SDoc\Product Management\Google Earth\LORRERA Installations.kmz", appdata + "\LocalLow\Google\GoogleEarth\myplaces.kml", True)
                        End If
                    Catch ex As Exception
                        lblWaiting.Content = If(ex.InnerException, ex).ToString
                    End Try


                    Try
                        If Not IO.File.Exists("C:\temp") Then
                            Directory.CreateDirectory("C:\temp")
                        End If
                    Catch ex As Exception
                        lblWaiting.Content = If(ex.InnerException, ex).ToString
                    End Try
                    Try
                        System.Diagnostics.Process.Start("\\apps26.example\Neptune\AquaEarth\AquaEarths\AquaEarthNew.exe")
                    Catch ex As Exception
                        lblWaiting.Content = If(ex.InnerException, ex).ToString
                    End Try

                Else


                    ' The button stays hidden and the flag stays set, so closing the window is the
                    ' only action left.
                    lblWaiting.Content = "Cancelled AquaEarth Launch!" + vbCrLf + vbCrLf +
                        "Please click 'X' on upper right corner of form to exit."

                End If

            Catch ex As Exception
                lblWaiting.Content = If(ex.InnerException, ex).ToString

            End Try

        End If

    End Sub

End Class
