' Numbers the configuration sections, application as 1 and paths as 2.
Imports System.Runtime.CompilerServices
Public Enum enumConfigurationSection As Integer
    application = 1
    paths = 2
End Enum
