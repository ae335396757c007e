Public Class cls_Update

    ''' <summary>
    ''' Downloads reqFile into memory and writes it to retFile. Returns True on success and False if
    ''' any step throws, so no exception reaches the caller.
    ''' </summary>
    Public Function GetFile(ByVal reqFile As String, ByVal retFile As String) As Boolean
        Try
            Dim TotalByteRead As Integer
            Dim BytesRead As Integer
            Dim BytesToRead As Integer

            Dim FileStream As System.IO.FileStream
            Dim Response As System.Net.HttpWebResponse
            Dim Buffer() As Byte
            Dim ResponseStream As System.IO.Stream
            Dim Request As System.Net.HttpWebRequest
            'make request 
            Request = System.Net.HttpWebRequest.Create(reqFile)
            'read response 
            Response = Request.GetResponse
            ResponseStream = Response.GetResponseStream()
            'store downloaded content in a byte array 
            'remeber that max size of array is 2 gb 
            'so i sugest u use a 1 mb buffer and save the data util 
            'the file is completely downloaded 
            ReDim Buffer(100000)
            ' ReDim with upper bound 100000 gives 100001 bytes; a full buffer is doubled below.
            BytesToRead = Buffer.Length
            modMain.frmUpdate.ProgressBarEx1.Value = 30
            ' Each Read fills from TotalByteRead onward and BytesToRead shrinks by the same
            ' amount, so reads stay inside the buffer. The loop ends when the stream returns 0.
            Do While BytesToRead > 0
                BytesRead = ResponseStream.Read(Buffer, TotalByteRead, BytesToRead)
                If BytesRead = 0 Then 'we have downloaded the file completely 
                    Exit Do
                End If
                TotalByteRead = TotalByteRead + BytesRead
                BytesToRead = BytesToRead - BytesRead
                If BytesToRead = 0 Then
                    ReDim Preserve Buffer(2 * Buffer.Length - 1)
                    BytesToRead = Buffer.Length - TotalByteRead
                End If
                modMain.frmUpdate.ProgressBarEx1.Value = 60
            Loop
            'save the downloaded file 
            'this can be place in the loop above
            FileStream = New System.IO.FileStream(retFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            ' Only the TotalByteRead bytes actually filled are written.
            FileStream.Write(Buffer, 0, TotalByteRead)
            ResponseStream.Close()
            FileStream.Close()
            modMain.frmUpdate.ProgressBarEx1.Value = 100
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
