' Holds state shared by the program's modules. It includes the verifier process, the shared status
' labels and the language names that SelectProgramLanguage matches against the saved setting.
' dicSetInfo holds each par set's block counts, keyed by set name.
Imports System.Collections.Generic

Module modGlobals
    Public objRAR As Decompressor
    Public Par2Process As System.Diagnostics.Process = New System.Diagnostics.Process
    Public bVerifyOnly As Boolean
    Public Const ROOT_KEY As String = "HKEY_CURRENT_USER\Software\MELDETRA\Instellingen"
    Public bError As Boolean
    Public bFileWatchMode As Boolean
    Public iFileWatchCounter As Integer
    Public TempFolder As String
    Public CheckedFile As String
    Public Const LANGUAGE_DUTCH As String = "Nederlands (NL)"
    Public Const LANGUAGE_ENGLISH As String = "English (EN)"
    Public OkStatus As Status.OkStatus = New Status.OkStatus
    Public DamageStatus As Status.DamageStatus = New Status.DamageStatus
    Public MissingStatus As Status.MissingStatus = New Status.MissingStatus
    Public TotalStatus As Status.TotalStatus = New Status.TotalStatus
    Public ProcessPrio As ProcessPriorityClass
    Public dicSetInfo As New Dictionary(Of String, ParSetInfo)
    Public Enum StatusInfo
        Good
        Damaged
        Missing
    End Enum

    Public Structure Attachement
        Dim Name As String
        Dim FileReference As String
    End Structure
    ''' <summary>
    ''' The Current counts hold what the last verifier run reported. The Available counts add them
    ''' up over calls to CheckTotalStatusIfReady. BlocksNeededToRepair is DataBlocksTotal minus both
    ''' Available counts.
    ''' </summary>
    Public Structure ParSetInfo
        Dim DataBlocksTotal As Long
        Dim DataBlocksAvailable As Long
        Dim DataBlocksNeeded As Long
        Dim RepairBlocksAvailable As Long
        Dim BlocksNeededToRepair As Long
        Dim CurrentDataBlocks As Long
        Dim CurrentRepairBlocks As Long
    End Structure
End Module
