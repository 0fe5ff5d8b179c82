' Holds the program-wide state shared across the code: paths, demo flags and counters, language,
' and restore choices.
Option Explicit On

Module variables
    Public appPath As String 'chemin d'accès de l'environnement !
    Public limite As Integer = 50

    Public Ccanceler As Boolean

    Public Demo As Boolean
    ''' <summary>
    ''' The demo limit read by verifyBAckup and verifyRestore.
    ''' </summary>
    Public nbMaxDemo As Integer = 2
    Public bloc As Boolean
    Public Nb_Backup As Integer
    Public Nb_Restore As Integer
    Public Nb_See As Integer

    Public langueNameUser As String
    Public ForceOLD As Boolean
    Public ZipLocation As String
    Public sChosenResotreIndetityGUID As String
    Public nSelectedIndex As Integer
    Public sIdentityGUIDFromCab As String
End Module
