Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

End Class
