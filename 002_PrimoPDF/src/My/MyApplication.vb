' Two helpers are added to the application class: one loads a content database and extracts its
' content under local application data, and the other decides whether streamlined mode is on,
' prompting the user and saving the answer to an XML settings file.
Imports PrimoSet.PrimoSet
Namespace My
    
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs)

        End Sub

        Private Function SetContent() As Boolean
            Dim APTool As New APDB.APDBTool
            Dim ContPath As String
            Dim APdbPath As String
            APdbPath = My.Resources.APDBPath
            ' Falls back to a relative file name, resolved against the current working directory.
            If Not System.IO.File.Exists(APdbPath) Then
                APdbPath = "PrimoPDF.apdb"
            End If
            APTool.FetchDB(APdbPath)
            ContPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\PrimoPDFContent"
            Return APTool.RetrieveContentUni(ContPath)

        End Function

        Private Function PromptUser(ByRef pSet As PrimoSet.PrimoSet) As Boolean
            Dim StreamLinePrompt As StreamLinePrompt
            Dim PathtoPrimoSetFile As String

            PathtoPrimoSetFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrimoPDFSet.xml"
            ' Streamlined mode already on returns True with no prompt and no save.
            If pSet.StreamSet.StreamlinePrimo Then Return True
            If pSet.StreamSet.NeverAsk Then
                Return False
            End If
            ' Prompts only once a month has passed since LastAsk, e.g. a refusal on the 10th
            ' prompts again from the 10th of the next month.
            If pSet.StreamSet.LastAsk.AddMonths(1) <= Now Then
                StreamLinePrompt = New StreamLinePrompt
                ' In enterprise mode there is no dialog and nothing is saved.
                If Not pSet.AppSet.EntMode Then
                    If StreamLinePrompt.ShowDialog = DialogResult.Yes Then
                        pSet.StreamSet.StreamlinePrimo = True
                    Else
                        pSet.StreamSet.NeverAsk = StreamLinePrompt.DoNotAsk.Checked
                        pSet.StreamSet.StreamlinePrimo = False
                        ' LastAsk changes only on refusal, which restarts the one-month wait.
                        pSet.StreamSet.LastAsk = Now
                    End If
                    ' Writes back only the StreamSet section.
                    pSet.ToXmlFile(PathtoPrimoSetFile, PrimoSet.LoadType.StreamSet)
                End If
            End If
            Return pSet.StreamSet.StreamlinePrimo
        End Function
    End Class

End Namespace
