''' <summary>
''' Starts the program as a user does (its application framework, the main window Form_Main), runs
''' a job in it, and closes it again.
''' </summary>
Public Module Program
    Public Sub Start(ByVal job As Action(Of Form_Main))
        Ui.Run(Sub()
                   Ui.WhenShown(Of Form_Main)(Sub(main)
                                                  Try
                                                      job(main)
                                                  Finally
                                                      main.Close()
                                                  End Try
                                              End Sub)
                   Call New LCRMeterSampleApplication.My.MyApplication().Run(New String() {})
               End Sub)
    End Sub
End Module
