' Declares an empty public class, compiled with strict, explicit typing enforced.
Option Strict On
Option Explicit On

Public Class frmPreview

End Class
