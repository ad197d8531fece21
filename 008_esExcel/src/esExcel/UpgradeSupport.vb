' Provides one shared eSign.eSMan instance that the whole assembly can reach.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Namespace esExcel
Module UpgradeSupport
	Friend eSigneSMan_definst As New eSign.eSMan
End Module
End Namespace
