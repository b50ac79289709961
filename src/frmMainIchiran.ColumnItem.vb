Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FarPoint.Win.Spread

Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    Friend Class ColumnItem

        Public Key As String

        Public Function MatchesKey1(sKey As String) As Boolean
            ' Visual Basic string equality treats Nothing as an empty string, so an unset Key
            ' matches a Nothing or empty key.
            Return sKey = Key
        End Function

        Public Function MatchesKey2(sKey As String) As Boolean
            Return sKey = Key
        End Function

        Public Function MatchesKey3(sKey As String) As Boolean
            Return sKey = Key
        End Function

        Public Function MatchesKey4(sKey As String) As Boolean
            Return sKey = Key
        End Function

    End Class


End Class
