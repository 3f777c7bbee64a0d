#Region "Imports "


Imports System.Runtime.Serialization.Formatters.Binary

#End Region
