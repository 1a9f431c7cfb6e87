Imports System.Data.Odbc

''' <summary>
''' What the forms share: the database command, the language, the signed-in user and the trial
''' flags. init runs at start, before any form is built.
''' </summary>
Module Common

    ''' <summary>
    ''' The one command all forms run their SQL through.
    ''' </summary>
    Public com As OdbcCommand

    ''' <summary>
    ''' The language the forms show, one of the Mylang values.
    ''' </summary>
    Public language As Integer

    ''' <summary>
    ''' The values of language by name.
    ''' </summary>
    Public Enum Mylang
        Eng
        Arabic
        Chinese
        Malay
    End Enum

    ''' <summary>
    ''' The id written as last_user. Nothing signs anyone in, so it is the default ADMIN account.
    ''' </summary>
    Public uid As Long = 1

    ''' <summary>
    ''' Set by DialogTrialOver: trialToClose is 1 once it shows and 2 once a button answers it.
    ''' </summary>
    Public trialToClose As Byte
    Public trialTobuy As Boolean
    Public trialTonew As Boolean

    ''' <summary>
    ''' Reads the language from the settings and opens the database that com runs on.
    ''' </summary>
    Public Sub init()
        language = My.Settings.Language
        com = New OdbcConnection(My.Settings.ConnectionString).CreateCommand()
        com.Connection.Open()
    End Sub

    ''' <summary>
    ''' The renewal server, 1 to 3.
    ''' </summary>
    Public Function getServer() As Byte
        Return My.Settings.Server
    End Function

    Public Function getCDKey() As String
        Return My.Settings.CDKey
    End Function

    Public Function getCDHash() As String
        Return My.Settings.CDHash
    End Function

End Module
