''' <summary>
''' Tests a time format: on load the format box shows the configured format, and clicking apply
''' parses the start text with it, reporting success or the error message.
''' </summary>
Public Class Test
    Private Sub Test_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtFormat.Text = Conf_TimeFormat
    End Sub

    Private Sub Prueba()
        Dim oInicio As TimeSpan

        Try
            Error_TimeError = Nothing
            ' ParseExact throws whenever the text does not match the format exactly, so the catch
            ' below shows the mismatch.
            oInicio = TimeSpan.ParseExact(txtInicio.Text, txtFormat.Text, Globalization.CultureInfo.InvariantCulture)
            MsgBox("GetTime OK", MsgBoxStyle.OkOnly)
        Catch ex As Exception
            MsgBox("GetTime error: " + ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub btAplicar_Click(sender As Object, e As EventArgs) Handles btAplicar.Click
        Prueba()
    End Sub

End Class
