' Declares the form class, which adds no fields or methods.
Option Strict Off
Option Explicit On

Public Class PrinterSettingsForm
End Class
