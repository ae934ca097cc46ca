''' <summary>
''' One received line: its frame length and its CParameter items in field order.
''' </summary>
Public Class CDataFrame

Private m_Length As Integer
Private m_Parameters As ArrayList

Public Sub New()
   m_Parameters = New ArrayList
End Sub

Public Sub New(ByVal Length As Integer, ByVal Parameters As ArrayList)
   m_Length = Length
   m_Parameters = Parameters
End Sub

Public ReadOnly Property Parameters() As ArrayList
   Get
      Return m_Parameters
   End Get
End Property

End Class
