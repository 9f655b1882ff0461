' Holds one DAO database engine instance that is shared project-wide.
Option Strict Off
Option Explicit On

Module UpgradeSupport
	Friend DAODBEngine_definst As DAO.DBEngine = New DAO.DBEngineClass
End Module
