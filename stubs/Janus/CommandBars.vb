' Sostituto dei controlli commerciali Janus (qui non disponibili): comandi, barre dei menu e dei
' pulsanti, menu contestuali, barra di stato e le proprietà che le maschere impostano, costruiti su
' Windows Forms.
Imports System.ComponentModel

Namespace UI
    Public Enum InheritableBoolean
        [True]
        [False]
    End Enum

    Public Enum VisualStyle
        Office2007
        Office2010
    End Enum

    Public Enum DropDownAnimation
        System
    End Enum

    Public Enum TriState
        [False]
        [True]
    End Enum
End Namespace

Namespace UI.Dock
    Public Enum PanelVisualStyle
        Office2007
    End Enum
End Namespace

Namespace UI.Tab
    Public Class UITabPage
        Inherits Panel

        Public Property Key As String
    End Class
End Namespace

Namespace Ribbon
    Public Class LabelCommand
        Public Property ImageKey As String
        Public Property Key As String
        Public Property Name As String
    End Class
End Namespace

Namespace Common
    Public Class SuperTipSettings
        Public Property HeaderText As String
        Public Property ImageListProvider As Object
        Public Property Text As String
    End Class

    Public Class JanusSuperTip
        Inherits ToolTip

        Public Property ImageList As ImageList

        Public Sub New(ByVal Contenitore As IContainer)
            MyBase.New(Contenitore)
        End Sub

        ''' <summary>
        ''' Header and text become one plain tooltip and the image settings are ignored, whereas a
        ''' Janus super tip draws the header, image and text formatted.
        ''' </summary>
        Public Sub SetSuperTip(ByVal Controllo As Control, ByVal Impostazioni As SuperTipSettings)
            SetToolTip(Controllo, Impostazioni.HeaderText & Environment.NewLine & Impostazioni.Text)
        End Sub
    End Class
End Namespace

Namespace UI.CommandBars
    Public Enum CommandBarType
        ToolBar
        Menu
    End Enum

    Public Enum CommandStyle
        ToolbarText
    End Enum

    Public Enum CommandType
        Command
        Separator
    End Enum

    Public Class CommandEventArgs
        Inherits EventArgs

        Public ReadOnly Property Command As UICommand

        Public Sub New(ByVal mCommand As UICommand)
            Command = mCommand
        End Sub
    End Class

    ''' <summary>
    ''' Un comando. Quelli nelle barre e nei menu rimandano, per Key, a quello del UICommandManager,
    ''' che ne dà testo, immagine, sottocomandi e abilitazione.
    ''' </summary>
    Public Class UICommand
        Private _Enabled As InheritableBoolean = InheritableBoolean.True
        Friend ReadOnly Elementi As New List(Of ToolStripItem)

        Public Property Key As String
        Public Property Name As String
        Public Property Text As String = ""
        Public Property ToolTipText As String = ""
        Public Property ImageIndex As Integer = -1
        Public Property CommandType As CommandType
        Public ReadOnly Property Commands As New UICommandCollection

        Public Sub New(ByVal mKey As String)
            Key = mKey
        End Sub

        ''' <summary>Abilita o disabilita il comando ovunque si trovi.</summary>
        Public Property Enabled As InheritableBoolean
            Get
                Return _Enabled
            End Get
            Set(value As InheritableBoolean)
                _Enabled = value
                For Each Elemento As ToolStripItem In Elementi
                    Elemento.Enabled = (value = InheritableBoolean.True)
                Next
            End Set
        End Property
    End Class

    Public Class UICommandCollection
        Inherits List(Of UICommand)

        Default Public Overloads ReadOnly Property Item(ByVal Key As String) As UICommand
            Get
                Return Find(Function(c) c.Key = Key)
            End Get
        End Property
    End Class

    Public Class UICommandManager
        Inherits Component
        Implements ISupportInitialize

        Public Event CommandClick(ByVal sender As Object, ByVal e As CommandEventArgs)

        ''' <summary>
        ''' The rebars are only stored and no bars are placed in them, so the bars sit where the
        ''' form puts them, whereas Janus rebars host the command bars along the form's edges.
        ''' </summary>
        Public Property BottomRebar As UIRebar
        Public Property LeftRebar As UIRebar
        Public Property RightRebar As UIRebar
        Public Property TopRebar As UIRebar
        Public Property BuiltInTextsData As String
        Public Property ContainerControl As ContainerControl
        Public Property Id As Guid
        Public Property ImageList As ImageList
        ''' <summary>
        ''' ShowAddRemoveButton, ShowCustomizeButton and VisualStyle are only stored: the bars keep
        ''' the standard Windows Forms look and offer no customize or add/remove buttons, as Janus
        ''' does.
        ''' </summary>
        Public Property ShowAddRemoveButton As InheritableBoolean
        Public Property ShowCustomizeButton As InheritableBoolean
        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property CommandBars As New List(Of UICommandBar)
        Public ReadOnly Property Commands As New UICommandCollection
        Public ReadOnly Property ContextMenus As New List(Of UIContextMenu)
        Public ReadOnly Property EditContextMenu As New UIContextMenu

        Public Sub New(ByVal Contenitore As IContainer)
            Contenitore.Add(Me)
        End Sub

        Public Sub SetContextMenu(ByVal Controllo As Control, ByVal Menu As UIContextMenu)
            Controllo.ContextMenuStrip = Menu
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>A impostazioni finite costruisce le barre e i menu contestuali.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each Barra As UICommandBar In CommandBars
                Costruisci(Barra.Items, Barra.Commands, False, Barra.CommandBarType = CommandBarType.ToolBar)
            Next
            For Each Menu As UIContextMenu In ContextMenus
                Costruisci(Menu.Items, Menu.Commands, True, True)
            Next
        End Sub

        Private Sub Costruisci(ByVal Elementi As ToolStripItemCollection, ByVal Comandi As UICommandCollection, ByVal InTendina As Boolean, ByVal ConImmagini As Boolean)
            For Each Comando As UICommand In Comandi
                If Comando.CommandType = CommandType.Separator Then
                    Elementi.Add(New ToolStripSeparator)
                    Continue For
                End If
                Dim Principale As UICommand = If(Commands(Comando.Key), Comando)
                Dim Elemento As ToolStripItem
                If Principale.Commands.Count > 0 Then
                    Dim Tendina As ToolStripDropDownItem = If(InTendina, New ToolStripMenuItem, New ToolStripDropDownButton With {.ShowDropDownArrow = ConImmagini})
                    Costruisci(Tendina.DropDownItems, Principale.Commands, True, True)
                    Elemento = Tendina
                ElseIf InTendina Then
                    Elemento = New ToolStripMenuItem
                Else
                    Elemento = New ToolStripButton
                End If
                Elemento.Text = Principale.Text
                Elemento.ToolTipText = If(Comando.ToolTipText <> "", Comando.ToolTipText, Principale.Text.Replace("&", ""))
                If ConImmagini AndAlso ImageList IsNot Nothing AndAlso Principale.ImageIndex >= 0 Then
                    Elemento.Image = ImageList.Images(Principale.ImageIndex)
                End If
                Elemento.Enabled = (Principale.Enabled = InheritableBoolean.True)
                If Principale.Commands.Count = 0 Then
                    AddHandler Elemento.Click, Sub() RaiseEvent CommandClick(Me, New CommandEventArgs(Principale))
                End If
                Principale.Elementi.Add(Elemento)
                Elementi.Add(Elemento)
            Next
        End Sub
    End Class

    Public Class UICommandBar
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Property AllowClose As InheritableBoolean
        Public Property Animation As DropDownAnimation
        Public Property CommandBarType As CommandBarType
        Public Property CommandManager As UICommandManager
        Public Property CommandsStyle As CommandStyle
        Public Property FullRow As Boolean
        Public Property Key As String
        Public Property LockCommandBar As InheritableBoolean
        Public Property RowIndex As Integer
        Public Property ShowCustomizeButton As InheritableBoolean
        Public Property ShowToolTips As InheritableBoolean
        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property Commands As New UICommandCollection

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            ' Le barre stanno dove le mette la maschera, una per riga
            Dock = DockStyle.None
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UIContextMenu
        Inherits ContextMenuStrip
        Implements ISupportInitialize

        Public Property CommandManager As UICommandManager
        Public Property Key As String
        Public ReadOnly Property Commands As New UICommandCollection

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UIRebar
        Inherits Panel
        Implements ISupportInitialize

        Public Property CommandManager As UICommandManager
        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property CommandBars As New List(Of UICommandBar)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
