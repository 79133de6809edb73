' Holds one DAO DBEngine instance shared through a public module field.
Option Strict On
Option Explicit On
Module UpgradeSupport
    Public DAODBEngine_definst As DAO.DBEngine = New DAO.DBEngineClass()
End Module
