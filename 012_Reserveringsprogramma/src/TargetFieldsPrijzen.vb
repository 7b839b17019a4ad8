''' <summary>
''' Columns of a price import (frmImport): the period each sheet row covers. The sheet's columns carry these names.
''' </summary>
Public Enum TargetFieldsPrijzen
    Vanaf
    Tot
End Enum
