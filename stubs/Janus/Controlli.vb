' Sostituto dei controlli commerciali Janus (qui non disponibili): barra di stato, pulsanti, caselle
' e calendario, costruiti su Windows Forms.
Imports System.ComponentModel
Imports System.Globalization

Namespace UI.StatusBar
    Public Enum StatusBarPanelType
        Text
        ProgressBar
    End Enum

    Public Class PanelFormatStyle
        Public Property FontBold As UI.TriState
        Public Property ForeColor As Color = Color.Empty
    End Class

    Public Class UIStatusBar
        Inherits StatusStrip

        ''' <summary>
        ''' VisualStyle is only stored and nothing here reads it, so the bar keeps the plain Windows
        ''' Forms look rather than the library's Office-style rendering; the same holds for every
        ''' VisualStyle property in this file.
        ''' </summary>
        Public Property VisualStyle As UI.VisualStyle
        Public ReadOnly Property Panels As UIStatusBarPanelCollection

        Public Sub New()
            Panels = New UIStatusBarPanelCollection(Me)
        End Sub
    End Class

    Public Class UIStatusBarPanelCollection
        Inherits List(Of UIStatusBarPanel)

        Private ReadOnly Barra As UIStatusBar

        Friend Sub New(ByVal mBarra As UIStatusBar)
            Barra = mBarra
        End Sub

        Public Shadows Sub AddRange(ByVal Pannelli As UIStatusBarPanel())
            For Each Pannello As UIStatusBarPanel In Pannelli
                Add(Pannello)
                Barra.Items.Add(Pannello.CreaElemento(Barra.Font))
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal Key As String) As UIStatusBarPanel
            Get
                Return Find(Function(p) p.Key = Key)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Un pannello: un'etichetta oppure una barra di avanzamento. Visible restituisce quanto
    ''' impostato anche a maschera nascosta.
    ''' </summary>
    Public Class UIStatusBarPanel
        Private Elemento As ToolStripItem
        Private _Visible As Boolean = True
        Private _Text As String = ""
        Private _Min As Integer = 0
        Private _Max As Integer = 100
        Private _Valore As Integer = 0

        Public Property Alignment As HorizontalAlignment
        Public Property AutoSize As StatusBarPanelAutoSize
        Public Property BorderColor As Color
        Public Property Key As String
        Public Property PanelType As StatusBarPanelType
        Public Property Width As Integer = 100
        Public ReadOnly Property FormatStyle As New PanelFormatStyle

        Friend Function CreaElemento(ByVal Carattere As Font) As ToolStripItem
            If PanelType = StatusBarPanelType.ProgressBar Then
                Elemento = New ToolStripProgressBar With {.Minimum = _Min, .Maximum = _Max, .Value = _Valore, .Width = Width}
            Else
                ' A label panel takes neither Width nor BorderColor, and AutoSize matters only
                ' when it is Spring, so a non-spring label is sized to its text rather than to the
                ' width set on the panel as in the library.
                Elemento = New ToolStripStatusLabel With {.Text = _Text, .Spring = (AutoSize = StatusBarPanelAutoSize.Spring), .ForeColor = FormatStyle.ForeColor,
                    .TextAlign = If(Alignment = HorizontalAlignment.Right, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)}
                If FormatStyle.FontBold = UI.TriState.True Then Elemento.Font = New Font(Carattere, FontStyle.Bold)
            End If
            Elemento.Visible = _Visible
            Return Elemento
        End Function

        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                If Elemento IsNot Nothing Then Elemento.Visible = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
                If Elemento IsNot Nothing Then Elemento.Text = value
            End Set
        End Property

        Public Property ProgressBarMinValue As Integer
            Get
                Return _Min
            End Get
            Set(value As Integer)
                _Min = value
                If TypeOf Elemento Is ToolStripProgressBar Then CType(Elemento, ToolStripProgressBar).Minimum = value
            End Set
        End Property

        Public Property ProgressBarMaxValue As Integer
            Get
                Return _Max
            End Get
            Set(value As Integer)
                _Max = value
                If TypeOf Elemento Is ToolStripProgressBar Then CType(Elemento, ToolStripProgressBar).Maximum = value
            End Set
        End Property

        Public Property ProgressBarValue As Integer
            Get
                Return _Valore
            End Get
            Set(value As Integer)
                _Valore = value
                If TypeOf Elemento Is ToolStripProgressBar Then CType(Elemento, ToolStripProgressBar).Value = value
            End Set
        End Property
    End Class
End Namespace

Namespace EditControls
    Public Enum ComboStyle
        DropDownList
    End Enum

    Public Class UIButton
        Inherits Button

        Private Shared ReadOnly Suggerimenti As New ToolTip
        Public Property VisualStyle As UI.VisualStyle

        Public Property ToolTipText As String
            Get
                Return Suggerimenti.GetToolTip(Me)
            End Get
            Set(value As String)
                Suggerimenti.SetToolTip(Me, value)
            End Set
        End Property
    End Class

    Public Class UIGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Property VisualStyle As UI.Dock.PanelVisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Voce della combo: mostra il testo, SelectedValue ne restituisce il valore.</summary>
    Public Class UIComboBoxItem
        Public ReadOnly Property Text As String
        Public ReadOnly Property Value As Object

        Public Sub New(ByVal mText As String, ByVal mValue As Object)
            Text = mText
            Value = mValue
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class UIComboBoxItemCollection
        Private ReadOnly Combo As ComboBox.ObjectCollection

        Friend Sub New(ByVal mCombo As ComboBox.ObjectCollection)
            Combo = mCombo
        End Sub

        Public Sub Add(ByVal Text As String, ByVal Value As Object)
            Combo.Add(New UIComboBoxItem(Text, Value))
        End Sub

        Public Sub Clear()
            Combo.Clear()
        End Sub
    End Class

    Public Class UIComboBox
        Inherits ComboBox

        Public Property VisualStyle As UI.VisualStyle
        Public Shadows ReadOnly Property Items As UIComboBoxItemCollection

        Public Sub New()
            Items = New UIComboBoxItemCollection(MyBase.Items)
        End Sub

        Public Property ComboStyle As ComboStyle
            Get
                Return ComboStyle.DropDownList
            End Get
            Set(value As ComboStyle)
                DropDownStyle = ComboBoxStyle.DropDownList
            End Set
        End Property

        Public Shadows Property SelectedValue As Object
            Get
                Return If(SelectedItem Is Nothing, Nothing, CType(SelectedItem, UIComboBoxItem).Value)
            End Get
            Set(value As Object)
                SelectedIndex = -1
                For i As Integer = 0 To MyBase.Items.Count - 1
                    If Equals(CType(MyBase.Items(i), UIComboBoxItem).Value, value) Then SelectedIndex = i
                Next
            End Set
        End Property
    End Class
End Namespace

Namespace CalendarCombo
    Public Enum VisualStyle
        Office2007
    End Enum

    Public Class DropDownCalendar
        Public Property VisualStyle As VisualStyle
    End Class

    Public Class CalendarCombo
        Inherits DateTimePicker

        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property DropDownCalendar As New DropDownCalendar

        Public Sub New()
            Format = DateTimePickerFormat.Short
        End Sub
    End Class
End Namespace

Namespace GridEX.EditControls
    Public Enum EditButtonStyle
        NoButton
        Ellipsis
    End Enum

    ''' <summary>
    ''' Casella per importi: Value decimale mostrato con DecimalDigits decimali nella cultura
    ''' corrente; con ButtonStyle Ellipsis ha a destra un pulsante che genera ButtonClick.
    ''' </summary>
    Public Class NumericEditBox
        Inherits Control

        Private _Value As Decimal
        Private ReadOnly Casella As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly Pulsante As New Button With {.Dock = DockStyle.Right, .Width = 22, .Text = "...", .Visible = False}

        Public Event ButtonClick As EventHandler

        Public Property DecimalDigits As Integer = 2
        Public Property VisualStyle As Global.Janus.Windows.GridEX.VisualStyle

        Public Sub New()
            ' Il fuoco va alla casella, che ne riporta la perdita come LostFocus del controllo
            SetStyle(ControlStyles.Selectable, False)
            Controls.Add(Casella)
            Controls.Add(Pulsante)
            AddHandler Casella.LostFocus, Sub(s, e) OnLostFocus(e)
            AddHandler Pulsante.Click, Sub() RaiseEvent ButtonClick(Me, EventArgs.Empty)
        End Sub

        Public Overrides Property Text As String
            Get
                Return Casella.Text
            End Get
            Set(value As String)
                Casella.Text = value
            End Set
        End Property

        Public Property ButtonImage As Image
            Get
                Return Pulsante.Image
            End Get
            Set(value As Image)
                Pulsante.Image = value
            End Set
        End Property

        Public Property ButtonStyle As EditButtonStyle
            Get
                Return If(Pulsante.Visible, EditButtonStyle.Ellipsis, EditButtonStyle.NoButton)
            End Get
            Set(value As EditButtonStyle)
                Pulsante.Visible = (value = EditButtonStyle.Ellipsis)
            End Set
        End Property

        Public Property TextAlignment As Global.Janus.Windows.GridEX.TextAlignment
            Get
                Return If(Casella.TextAlign = HorizontalAlignment.Right, Global.Janus.Windows.GridEX.TextAlignment.Far, Global.Janus.Windows.GridEX.TextAlignment.Near)
            End Get
            Set(value As Global.Janus.Windows.GridEX.TextAlignment)
                Casella.TextAlign = If(value = Global.Janus.Windows.GridEX.TextAlignment.Far, HorizontalAlignment.Right, HorizontalAlignment.Left)
            End Set
        End Property

        ''' <summary>Il valore impostato, o quello digitato se il testo è cambiato.</summary>
        Public Property Value As Decimal
            Get
                Dim Digitato As Decimal
                If Text <> Formatta(_Value) AndAlso Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, Digitato) Then
                    _Value = Digitato
                End If
                Return _Value
            End Get
            Set(value As Decimal)
                _Value = value
                Text = Formatta(value)
            End Set
        End Property

        Private Function Formatta(ByVal Numero As Decimal) As String
            Return Numero.ToString("N" & DecimalDigits, CultureInfo.CurrentCulture)
        End Function

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            Value = Value
            MyBase.OnLostFocus(e)
        End Sub
    End Class
End Namespace
