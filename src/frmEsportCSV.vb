Imports System.IO
Imports System.Text

Public Class frmEsportCSV

    ''' <summary>
    ''' Which grid the rows come from; it names the proposed file and the caption.
    ''' </summary>
    Public Enum TipoEsport
        Fabbricati
        Soggetti
    End Enum

#Region "Membri privati"

    ''' <summary>
    ''' Excel set up for Italy reads ';' as the field separator, because ',' is the decimal one.
    ''' </summary>
    Private Const SEPARATORE As String = ";"

    Private mDatiExport As DataTable
    Private mTipoEsportDati As TipoEsport

#End Region

    Public Property DatiExport() As DataTable
        Get
            Return Me.mDatiExport
        End Get
        Set(ByVal value As DataTable)
            Me.mDatiExport = value
        End Set
    End Property

    Public Property TipoEsportDati() As TipoEsport
        Get
            Return Me.mTipoEsportDati
        End Get
        Set(ByVal value As TipoEsport)
            Me.mTipoEsportDati = value
        End Set
    End Property

    ''' <summary>
    ''' Writes DatiExport to nomeFile, replacing it: a first line with the column names, then one
    ''' line per row. UTF-8 with its mark, so Excel shows accented letters right.
    ''' </summary>
    Public Sub Esporta(ByVal nomeFile As String)

        Using sw As New StreamWriter(nomeFile, False, Encoding.UTF8)

            Dim campi As New List(Of String)
            For Each col As DataColumn In Me.mDatiExport.Columns
                campi.Add(ValoreCSV(col.ColumnName))
            Next
            sw.WriteLine(String.Join(SEPARATORE, campi))

            For Each riga As DataRow In Me.mDatiExport.Rows
                campi.Clear()
                For Each col As DataColumn In Me.mDatiExport.Columns
                    campi.Add(ValoreCSV(riga.Item(col).ToString()))
                Next
                sw.WriteLine(String.Join(SEPARATORE, campi))
            Next

        End Using

    End Sub

    ''' <summary>
    ''' A value holding the separator, a quote or a line break is put in quotes, with its quotes
    ''' doubled; any other value is written as it is.
    ''' </summary>
    Private Function ValoreCSV(ByVal valore As String) As String
        If valore.Contains(SEPARATORE) Or valore.Contains("""") Or valore.Contains(vbCr) Or valore.Contains(vbLf) Then
            Return """" & valore.Replace("""", """""") & """"
        End If
        Return valore
    End Function

    Private Sub frmEsportCSV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblDescrizione.Text = "Esportazione " & Me.mTipoEsportDati.ToString().ToLower() & ": " & Me.mDatiExport.Rows.Count & " righe"

    End Sub

    Private Sub btnEsporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsporta.Click

        sfdEsporta.FileName = Me.mTipoEsportDati.ToString() & ".csv"
        If sfdEsporta.ShowDialog() = DialogResult.OK Then

            Try

                Esporta(sfdEsporta.FileName)
                MessageBox.Show("Esportazione completata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        Me.Close()

    End Sub

End Class
