' Sostituto della libreria COM ADODB (non disponibile su queste macchine): Connection, Recordset e
' Command lavorano davvero su un file SQLite tramite Mono.Data.Sqlite. L'SQL di Jet scritto dal
' programma (DELETE * FROM, date #MM/dd/yyyy#, -1 e 0 per True e False) funziona senza modifiche.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Enum CursorTypeEnum
    adOpenForwardOnly = 0
    adOpenKeyset = 1
    adOpenDynamic = 2
End Enum

Public Enum LockTypeEnum
    adLockReadOnly = 1
    adLockOptimistic = 3
End Enum

Public Enum CursorLocationEnum
    adUseServer = 2
End Enum

Public Enum DataTypeEnum
    adInteger = 3
    adVarWChar = 202
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = 1
End Enum

Public Class Connection
    Public Property ConnectionString As String = ""
    ''' <summary>
    ''' Stored but never read: the stub always reads rows into memory, whereas ADO uses this to
    ''' choose client-side or server-side cursors.
    ''' </summary>
    Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
    Private Sqlite As SqliteConnection

    Public Sub Open()
        ' Il "Provider=...;" iniziale di Jet non serve a SQLite; come Jet, un file che manca è un errore
        Sqlite = New SqliteConnection(Regex.Replace(ConnectionString, "^\s*Provider=[^;]*;", "", RegexOptions.IgnoreCase) & ";FailIfMissing=True")
        Sqlite.Open()
    End Sub

    Public Sub Close()
        If Sqlite IsNot Nothing Then Sqlite.Close()
        Sqlite = Nothing
    End Sub

    ''' <summary>
    ''' Returns nothing, whereas ADO's Connection.Execute returns a Recordset.
    ''' </summary>
    Public Sub Execute(ByVal Sql As String)
        Using Cmd As SqliteCommand = NuovoComando(Sql)
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Friend Function NuovoComando(ByVal Sql As String) As SqliteCommand
        If Sqlite Is Nothing Then Throw New InvalidOperationException("Connessione al database chiusa")
        ' Jet: DELETE * FROM e le date #mese/giorno/anno#, che SQLite confronta come testo aaaa-mm-gg
        Sql = Regex.Replace(Sql, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
        Sql = Regex.Replace(Sql, "#(\d{1,2})/(\d{1,2})/(\d{4})#", Function(m) String.Format("'{0:0000}-{1:00}-{2:00} 00:00:00'", CInt(m.Groups(3).Value), CInt(m.Groups(1).Value), CInt(m.Groups(2).Value)))
        Return New SqliteCommand(Sql, Sqlite)
    End Function
End Class

Public Class Recordset
    Private Const CHIAVE As String = "ADODB_ROWID"
    Private Conn As Connection
    Private Tabella As String
    Private Colonne As New List(Of String)
    Private Righe As New List(Of Object())
    Private Posizione As Integer
    Private RigaNuova As Boolean
    Private Modificate As New List(Of Integer)

    ''' <summary>
    ''' Legge tutte le righe della SELECT. Se il recordset non è in sola lettura viene letto anche il
    ''' rowid, che Update usa per aggiornare la riga letta.
    ''' </summary>
    Public Sub Open(ByVal Source As Object, Optional ByVal ActiveConnection As Connection = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly)
        ' CursorType is never read: every row is copied into memory here, so, unlike ADO keyset
        ' and dynamic cursors, later changes to the table are never seen.
        Dim Cmd As SqliteCommand
        If TypeOf Source Is Command Then
            Dim Comando As Command = CType(Source, Command)
            Conn = Comando.ActiveConnection
            Cmd = Conn.NuovoComando(Comando.CommandText)
            For Each p As Parameter In Comando.Parameters.Elenco
                Cmd.Parameters.Add(New SqliteParameter With {.Value = p.Value})
            Next
        Else
            Conn = ActiveConnection
            Cmd = Conn.NuovoComando(Source)
        End If
        Tabella = Regex.Match(Cmd.CommandText, "\bFROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
        If LockType <> LockTypeEnum.adLockReadOnly Then
            Cmd.CommandText = Regex.Replace(Cmd.CommandText, "^\s*SELECT\s", "SELECT rowid AS " & CHIAVE & ", ", RegexOptions.IgnoreCase)
        End If
        Colonne.Clear()
        Righe.Clear()
        Using Cmd
            Using Lettore As SqliteDataReader = Cmd.ExecuteReader()
                For i As Integer = 0 To Lettore.FieldCount - 1
                    Colonne.Add(Lettore.GetName(i))
                Next
                Do While Lettore.Read()
                    Dim Valori(Lettore.FieldCount - 1) As Object
                    Lettore.GetValues(Valori)
                    Righe.Add(Valori)
                Loop
            End Using
        End Using
        Posizione = 0
        RigaNuova = False
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return Posizione >= Righe.Count
        End Get
    End Property

    Public Sub MoveNext()
        Posizione += 1
    End Sub

    Public Sub Close()
        Righe.Clear()
        Colonne.Clear()
    End Sub

    Default Public ReadOnly Property Item(ByVal Nome As String) As Field
        Get
            Return Fields(Nome)
        End Get
    End Property

    ''' <summary>Campo della riga corrente; il nome non distingue maiuscole e minuscole.</summary>
    Public ReadOnly Property Fields(ByVal Nome As String) As Field
        Get
            Dim Indice As Integer = Colonne.FindIndex(Function(c) String.Equals(c, Nome, StringComparison.OrdinalIgnoreCase))
            If Indice < 0 Then Throw New ArgumentException("Campo non trovato: " & Nome)
            Return New Field(Me, Indice)
        End Get
    End Property

    Public Sub AddNew()
        Dim Valori(Colonne.Count - 1) As Object
        For i As Integer = 0 To Valori.Length - 1
            Valori(i) = DBNull.Value
        Next
        Righe.Add(Valori)
        Posizione = Righe.Count - 1
        RigaNuova = True
        Modificate.Clear()
    End Sub

    ''' <summary>Scrive la riga corrente: INSERT se viene da AddNew, altrimenti UPDATE per rowid.</summary>
    Public Sub Update()
        If Modificate.Count = 0 Then Exit Sub
        Dim Nomi As List(Of String) = Modificate.ConvertAll(Function(i) Colonne(i))
        Dim Sql As String
        If RigaNuova Then
            Sql = "INSERT INTO " & Tabella & " (" & String.Join(", ", Nomi) & ") VALUES (" & String.Join(", ", Nomi.ConvertAll(Function(n) "?")) & ")"
        Else
            Sql = "UPDATE " & Tabella & " SET " & String.Join(", ", Nomi.ConvertAll(Function(n) n & "=?")) & " WHERE rowid=?"
        End If
        Using Cmd As SqliteCommand = Conn.NuovoComando(Sql)
            For Each i As Integer In Modificate
                Cmd.Parameters.Add(New SqliteParameter With {.Value = Righe(Posizione)(i)})
            Next
            If Not RigaNuova Then Cmd.Parameters.Add(New SqliteParameter With {.Value = Fields(CHIAVE).Value})
            Cmd.ExecuteNonQuery()
        End Using
        Modificate.Clear()
        RigaNuova = False
    End Sub

    Friend Property Valore(ByVal Indice As Integer) As Object
        Get
            Return Righe(Posizione)(Indice)
        End Get
        Set(value As Object)
            Righe(Posizione)(Indice) = If(value, DBNull.Value)
            If Not Modificate.Contains(Indice) Then Modificate.Add(Indice)
        End Set
    End Property
End Class

Public Class Field
    Private ReadOnly Rs As Recordset
    Private ReadOnly Indice As Integer

    Friend Sub New(ByVal mRs As Recordset, ByVal mIndice As Integer)
        Rs = mRs
        Indice = mIndice
    End Sub

    Public Property Value As Object
        Get
            Return Rs.Valore(Indice)
        End Get
        Set(value As Object)
            Rs.Valore(Indice) = value
        End Set
    End Property
End Class

Public Class Command
    Public Property ActiveConnection As Connection
    Public Property CommandText As String = ""
    Public ReadOnly Property Parameters As New Parameters

    Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
        ' Only the value is kept: name, type, direction and size are ignored and parameters bind
        ' purely by the order of Append, whereas ADO uses type and size to define the parameter.
        Return New Parameter With {.Value = Value}
    End Function
End Class

Public Class Parameter
    Public Property Value As Object
End Class

''' <summary>Parametri posizionali: l'ordine di Append è quello dei ? nel testo del comando.</summary>
Public Class Parameters
    Friend ReadOnly Elenco As New List(Of Parameter)

    Public Sub Append(ByVal Parametro As Parameter)
        Elenco.Add(Parametro)
    End Sub
End Class
