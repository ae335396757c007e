' Loads one product's text table for the current language from an XML file in a Language folder
' beside the executing assembly, falling back to the English file. Texts are then served by column
' name from the table's first row.
Imports System.IO

Public Class cls_LanguageText

    Private dsetData As DataSet
    Private strFileName As String
    Private LanguageID As String = modMain.LanguageID
    Private boolError As Boolean

    Public Sub New(ByVal ProductName As String)
        strFileName = AppPath() & "\Language\" & ProductName & "." & LanguageID.ToUpper & ".xml"
        dsetData = New DataSet(ProductName)

        Try

            dsetData.ReadXml(strFileName)
        Catch ex As Exception

            Try
                dsetData.ReadXml(AppPath() & "\Language\" & ProductName & ".EN" & ".xml")
                ' Switches the shared language to EN, so later language-based lookups elsewhere
                ' use English.
                modMain.LanguageID = "EN"
            Catch ex2 As Exception
                MessageBox.Show(ex2.Message)
                boolError = True
            End Try


        End Try
    End Sub

    Public Function getMessage(ByVal TextID As String) As String

        ' If both files failed to load, every lookup returns this marker.
        If boolError = True Then Return "***ERR LANG***"

        Dim tbl As DataTable

        tbl = dsetData.Tables(0)

        Dim tmpMsg As String

        Try

            tmpMsg = tbl.Rows(0).Item(TextID)
            tmpMsg = tmpMsg.Replace("NEWLINE", vbNewLine)

            Return tmpMsg

        Catch ex As Exception

            Return "***ERR POS***"

        End Try

    End Function

    Private Shared Function AppPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

End Class
