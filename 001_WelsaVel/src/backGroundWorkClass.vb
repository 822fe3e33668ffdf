' Wraps one private BackgroundWorker, created whenever the class is instantiated.
Imports System.ComponentModel

Public Class backGroundWorkClass
    Dim bw As BackgroundWorker = New BackgroundWorker
End Class
