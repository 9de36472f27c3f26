' Stand-in for the host's standard library (CLN__STD): conversions, series length, error handling, entity creation, report formulas; not the real product.
Public Class CLN__STD
    Public Shared ReadOnly SerieMaxLen As Integer = 3
    Private Shared ReadOnly dtVuota As New Date(1900, 1, 1)

    Public Shared Function NTSCStr(ByVal oVal As Object) As String
        If oVal Is Nothing OrElse IsDBNull(oVal) Then Return ""
        Try
            Return CStr(oVal)
        Catch
            Return oVal.ToString
        End Try
    End Function

    Public Shared Function NTSCInt(ByVal oVal As Object) As Integer
        If oVal Is Nothing OrElse IsDBNull(oVal) Then Return 0
        Try
            Return CInt(oVal)
        Catch
            Return 0
        End Try
    End Function

    Public Shared Function NTSCDec(ByVal oVal As Object) As Decimal
        If oVal Is Nothing OrElse IsDBNull(oVal) Then Return 0
        Try
            Return CDec(oVal)
        Catch
            Return 0
        End Try
    End Function

    Public Shared Function NTSCDate(ByVal oVal As Object) As Date
        If oVal Is Nothing OrElse IsDBNull(oVal) Then Return dtVuota
        Try
            Return CDate(oVal)
        Catch
            Return dtVuota
        End Try
    End Function

    Public Shared Function IntSetDate(ByVal strData As String) As String
        Return strData
    End Function

    ' A blank series is stored as one space; a longer one is cut to SerieMaxLen.
    Public Shared Function TestSerieMaxLen(ByVal strSerie As String, ByVal bFlag As Boolean) As String
        If Trim(strSerie) = "" Then Return " "
        If strSerie.Length > SerieMaxLen Then Return strSerie.Substring(0, SerieMaxLen)
        Return strSerie
    End Function

    ' Logs the exception (with time) to strLogFile, shows its message when bShow, returns the message.
    Public Shared Function GestError(ByVal ex As Exception, ByVal oForm As Object, ByVal strExtra As String, ByVal oInfoError As Object,
                                     ByVal strLogFile As String, ByVal bShow As Boolean) As String
        Dim strMsg As String = ex.Message
        If Trim(strLogFile) <> "" Then
            Try
                System.IO.File.AppendAllText(strLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strExtra & vbCrLf & ex.ToString & vbCrLf)
            Catch
            End Try
        End If
        If bShow Then
            Dim frm As FRM__CHIL = TryCast(oForm, FRM__CHIL)
            If frm IsNot Nothing AndAlso frm.oApp IsNot Nothing Then
                frm.oApp.MsgBoxErr(strMsg)
            Else
                MessageBox.Show(strMsg, "SytaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        Return strMsg
    End Function

    ' Creates the entity of a module: strBe "BEVEPACK" gives SytaVan.CLEVEPACK. False (strClasse = the class sought) when the class is missing.
    Public Shared Function NTSIstanziaDll(ByVal strServerDir As String, ByVal strNetDir As String, ByVal strBn As String, ByVal strBe As String,
                                          ByRef oEntity As Object, ByRef strClasse As String) As Boolean
        strClasse = "SytaVan.CL" & Mid(strBe, 2)
        Dim tp As Type = GetType(CLN__STD).Assembly.GetType(strClasse, False, True)
        If tp Is Nothing Then Return False
        oEntity = Activator.CreateInstance(tp)
        Return True
    End Function

    ' Replaces every #NAME token (letters/digits after '#') with oForm.ResolveField("#NAME").
    Public Shared Function CrpeResolveFormula(ByVal oForm As FRM__CHIL, ByVal strFormula As String, ByVal strSelect As String) As String
        If strFormula Is Nothing Then Return ""
        Return System.Text.RegularExpressions.Regex.Replace(strFormula, "#[A-Za-z0-9]+", Function(m) oForm.ResolveField(m.Value))
    End Function
End Class
