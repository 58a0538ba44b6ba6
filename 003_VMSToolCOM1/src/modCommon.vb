' Holds the cancel-button flag shared with clsStart, cleared by initSet.
Imports VMSToolLib
Imports VMSToolLib.Util
Imports VMSToolLib.Sys
Module modCommon
    Public m_paramFormCancelIsPushed As Boolean
End Module
