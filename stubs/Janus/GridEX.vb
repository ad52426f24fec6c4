' Sostituto della griglia commerciale Janus GridEX (qui non disponibile): griglia non associata a
' dati, costruita su DataGridView, e la sua stampa.
Imports System.Drawing.Printing

Namespace GridEX
    Public Enum InheritableBoolean
        [True]
        [False]
    End Enum

    Public Enum BoundMode
        Unbound
    End Enum

    Public Enum EnterKeyBehavior
        ClickDefaultButton
    End Enum

    Public Enum FilterRowButtonStyle
        ConditionOperatorDropDown
    End Enum

    Public Enum FilterRowUpdateMode
        WhileTyping
    End Enum

    Public Enum GroupTotals
        [Default]
    End Enum

    Public Enum RowType
        Record
    End Enum

    Public Enum TextAlignment
        Near
        Far
    End Enum

    Public Enum TotalRowPosition
        BottomFixed
    End Enum

    Public Enum TriState
        [False]
        [True]
    End Enum

    Public Enum VisualStyle
        Office2007
    End Enum

    Public Class GridEXFormatStyle
        Public Property FontBold As TriState
    End Class

    ''' <summary>
    ''' Il layout delle colonne. LayoutString ha una colonna per riga:
    ''' Chiave;Intestazione;Larghezza;Formato[;S]
    ''' Larghezza 0 nasconde la colonna; il formato V mostra una casella di spunta; S indica la
    ''' colonna Vero/Falso che, se vera, mostra la riga in rosso.
    ''' </summary>
    Public Class GridEXLayout
        Public Property LayoutString As String = ""
    End Class

    Public Class GridEXRow
        Private ReadOnly Riga As DataGridViewRow

        Friend Sub New(ByVal mRiga As DataGridViewRow)
            Riga = mRiga
        End Sub

        Public ReadOnly Property RowType As RowType = RowType.Record

        Public ReadOnly Property Cells As DataGridViewCellCollection
            Get
                Return Riga.Cells
            End Get
        End Property

        ''' <summary>Le celle si modificano direttamente; EndEdit ridisegna la riga.</summary>
        Public Sub BeginEdit()
        End Sub

        Public Sub EndEdit()
            If Riga.DataGridView IsNot Nothing Then Riga.DataGridView.InvalidateRow(Riga.Index)
        End Sub

        Public Sub Delete()
            Riga.DataGridView.Rows.Remove(Riga)
        End Sub
    End Class

    Public Class GridEXSelectedItem
        Private ReadOnly Riga As GridEXRow

        Friend Sub New(ByVal mRiga As GridEXRow)
            Riga = mRiga
        End Sub

        Public Function GetRow() As GridEXRow
            Return Riga
        End Function
    End Class

    Public Class RowActionEventArgs
        Inherits EventArgs
    End Class

    Public Class GridEX
        Inherits DataGridView

        Private _DesignTimeLayout As GridEXLayout
        Private ColonnaRosso As String = ""

        Public Event RowDoubleClick(ByVal sender As Object, ByVal e As RowActionEventArgs)

        ''' <summary>
        ''' These grid settings are only stored and no code here reads them, so unlike the library
        ''' grid no group-by box or total row is ever shown and column dragging is not turned on.
        ''' </summary>
        Public Property AllowColumnDrag As Boolean
        Public Property BoundMode As BoundMode
        Public Property BuiltInTextsData As String
        Public Property DynamicFiltering As Boolean
        Public Property EnterKeyBehavior As EnterKeyBehavior
        Public Property FilterRowButtonStyle As FilterRowButtonStyle
        Public Property FilterRowUpdateMode As FilterRowUpdateMode
        Public Property GroupByBoxVisible As Boolean
        Public Property GroupTotals As GroupTotals
        Public Property SettingsKey As String
        Public Property TotalRow As InheritableBoolean
        Public Property TotalRowPosition As TotalRowPosition
        Public Property UseCompatibleTextRendering As Boolean
        Public Property VisualStyle As VisualStyle
        ''' <summary>
        ''' The group and total format styles are kept only so that callers can set FontBold; with
        ''' no group or total rows drawn, they change nothing.
        ''' </summary>
        Public ReadOnly Property GroupRowFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property GroupTotalRowFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property TotalRowFormatStyle As New GridEXFormatStyle

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = Color.White
        End Sub

        Public Property AllowEdit As InheritableBoolean
            Get
                Return If([ReadOnly], InheritableBoolean.False, InheritableBoolean.True)
            End Get
            Set(value As InheritableBoolean)
                [ReadOnly] = (value = InheritableBoolean.False)
            End Set
        End Property

        Public Property AlternatingColors As Boolean
            Get
                Return Not AlternatingRowsDefaultCellStyle.BackColor.IsEmpty
            End Get
            Set(value As Boolean)
                AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.AliceBlue, Color.Empty)
            End Set
        End Property

        Public Property ColumnAutoResize As Boolean
            Get
                Return AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            End Get
            Set(value As Boolean)
                AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        ''' <summary>Crea le colonne descritte da LayoutString.</summary>
        Public Property DesignTimeLayout As GridEXLayout
            Get
                Return _DesignTimeLayout
            End Get
            Set(value As GridEXLayout)
                _DesignTimeLayout = value
                Columns.Clear()
                For Each Riga As String In value.LayoutString.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim Parti As String() = (Riga & ";;;;").Split(";"c)
                    Dim Colonna As DataGridViewColumn = If(Parti(3) = "V", New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
                    Colonna.Name = Parti(0)
                    Colonna.HeaderText = Parti(1)
                    Colonna.FillWeight = Math.Max(1, Val(Parti(2)))
                    Colonna.Visible = Val(Parti(2)) > 0
                    If Parti(3) <> "V" Then Colonna.DefaultCellStyle.Format = Parti(3)
                    If Parti(4) = "S" Then ColonnaRosso = Parti(0)
                    Columns.Add(Colonna)
                Next
            End Set
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Function AddItem() As GridEXRow
            Return GetRow(Rows.Add())
        End Function

        Public Function GetRow(ByVal Indice As Integer) As GridEXRow
            Return New GridEXRow(Rows(Indice))
        End Function

        Public Function GetRows() As GridEXRow()
            Dim Righe As New List(Of GridEXRow)
            For i As Integer = 0 To Rows.Count - 1
                Righe.Add(GetRow(i))
            Next
            Return Righe.ToArray()
        End Function

        Public ReadOnly Property SelectedItems As List(Of GridEXSelectedItem)
            Get
                Dim Elenco As New List(Of GridEXSelectedItem)
                For Each Riga As DataGridViewRow In SelectedRows
                    Elenco.Add(New GridEXSelectedItem(New GridEXRow(Riga)))
                Next
                Return Elenco
            End Get
        End Property

        Public Sub ClearItems()
            Rows.Clear()
        End Sub

        Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            If e.RowIndex >= 0 Then RaiseEvent RowDoubleClick(Me, New RowActionEventArgs)
        End Sub

        ' Il tasto destro seleziona la riga su cui si apre il menu contestuale
        Protected Overrides Sub OnCellMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
            If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 Then
                ClearSelection()
                Rows(e.RowIndex).Selected = True
            End If
            MyBase.OnCellMouseDown(e)
        End Sub

        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            If ColonnaRosso <> "" AndAlso e.RowIndex >= 0 AndAlso Equals(Rows(e.RowIndex).Cells(ColonnaRosso).Value, True) Then
                e.CellStyle.ForeColor = Color.Red
            End If
            MyBase.OnCellFormatting(e)
        End Sub
    End Class

    ''' <summary>Stampa le righe della griglia, con intestazione e piè di pagina centrati.</summary>
    Public Class GridEXPrintDocument
        Inherits PrintDocument

        Private RigaCorrente As Integer

        Public Property GridEX As GridEX
        Public Property PageHeaderCenter As String = ""
        Public Property PageFooterCenter As String = ""
        ''' <summary>
        ''' OnPrintPage never reads PrintCellBackground, so every cell prints as black text with no
        ''' background whatever the value, unlike the library's print document.
        ''' </summary>
        Public Property PrintCellBackground As Boolean

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            RigaCorrente = 0
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            ' Sulla stampante Mono (libgdiplus) scrive il testo in punti qualunque sia PageUnit: si lavora in punti
            Dim Scala As Single = 1
            If Not PrintController.IsPreview Then
                e.Graphics.PageUnit = GraphicsUnit.Point
                Scala = 0.72F
            End If
            Dim Area As New RectangleF(e.MarginBounds.X * Scala, e.MarginBounds.Y * Scala, e.MarginBounds.Width * Scala, e.MarginBounds.Height * Scala)
            Dim Carattere As Font = GridEX.Font
            Dim Grassetto As New Font(Carattere, FontStyle.Bold)
            Dim Centrato As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim Altezza As Single = Carattere.GetHeight(e.Graphics) + 4 * Scala
            e.Graphics.DrawString(PageHeaderCenter, Grassetto, Brushes.Black, New RectangleF(Area.Left, Area.Top - Altezza * 2, Area.Width, Altezza), Centrato)
            e.Graphics.DrawString(PageFooterCenter, Carattere, Brushes.Black, New RectangleF(Area.Left, Area.Bottom + Altezza, Area.Width, Altezza), Centrato)

            Dim Colonne As New List(Of DataGridViewColumn)
            Dim Totale As Single = 0
            For Each Colonna As DataGridViewColumn In GridEX.Columns
                If Colonna.Visible Then
                    Colonne.Add(Colonna)
                    Totale += Colonna.FillWeight
                End If
            Next
            Dim Y As Single = Area.Top
            StampaRiga(e.Graphics, Colonne, Totale, Area, Y, Grassetto, Function(c) c.HeaderText)
            Y += Altezza
            Do While RigaCorrente < GridEX.Rows.Count AndAlso Y + Altezza <= Area.Bottom
                Dim Riga As DataGridViewRow = GridEX.Rows(RigaCorrente)
                StampaRiga(e.Graphics, Colonne, Totale, Area, Y, Carattere, Function(c) TestoCella(Riga.Cells(c.Index).Value, c.DefaultCellStyle.Format))
                Y += Altezza
                RigaCorrente += 1
            Loop
            e.HasMorePages = RigaCorrente < GridEX.Rows.Count
        End Sub

        Private Shared Sub StampaRiga(ByVal g As Graphics, ByVal Colonne As List(Of DataGridViewColumn), ByVal Totale As Single, ByVal Area As RectangleF, ByVal Y As Single, ByVal Carattere As Font, ByVal Testo As Func(Of DataGridViewColumn, String))
            Dim X As Single = Area.Left
            For Each Colonna As DataGridViewColumn In Colonne
                Dim Larghezza As Single = Area.Width * Colonna.FillWeight / Totale
                g.DrawString(Testo(Colonna), Carattere, Brushes.Black, New RectangleF(X, Y, Larghezza, Carattere.GetHeight(g) + 2))
                X += Larghezza
            Next
        End Sub

        Private Shared Function TestoCella(ByVal Valore As Object, ByVal Formato As String) As String
            If TypeOf Valore Is IFormattable AndAlso Formato <> "" Then Return CType(Valore, IFormattable).ToString(Formato, Nothing)
            Return Convert.ToString(Valore)
        End Function
    End Class
End Namespace
