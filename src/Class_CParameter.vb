' Describes one named data field: its numeric type, display style, scale and offset, plus the
' latest text received for it in RawString. Value turns that text into a number on every read. It
' checks the text against a regex before calling CSng, and returns 0 when the text does not match
' or the conversion throws. All other properties simply store and return what the constructor or
' callers assign.
Imports System.Text.RegularExpressions

Public Class CParameter

Public Enum eDataType
   Int
   Float
End Enum

Public Enum eDisplayType
   StripChart
   Gauge
   Thermometer
End Enum

Private m_eDataType As eDataType
Private m_eDisplayType As eDisplayType
Private m_RawString As String
Private m_Name As String
Private m_Scale As Single
Private m_Offset As Single
Private m_Label As Label
Private m_Value As Single

Public Function IsNumeric(ByVal inputString As String) As Boolean
    ' A new Regex is built on each call. The pattern allows a sign, digits with optional commas
    ' and an optional decimal point. An exponent is accepted only with an explicit sign, so
    ' "-2.5E+3" matches but "2.5E3" does not.
    Dim reg As Regex = New Regex("(^[-+]?\d+(,?\d*)*\.?\d*([Ee][-+]\d*)?$)|(^[-+]?\d?(,?\d*)*\.\d+([Ee][-+]\d*)?$)")
    Return reg.Match(inputString).Success
End Function

Public Sub New(ByVal DataType As eDataType, ByVal DisplayType As eDisplayType, ByVal Name As String, ByVal Scale As Single, ByVal Offset As Single)
   m_eDataType = DataType
   m_eDisplayType = DisplayType
   m_Name = Name
   m_Scale = Scale
   m_Offset = Offset
End Sub

Public Property Value() As Single
   Get
      Try
         ' If RawString is Nothing, Regex.Match throws and the Catch returns 0.
         If (IsNumeric(m_RawString)) Then
            m_Value = CSng(m_RawString)
         Else
            m_Value = 0.0
         End If
         Return m_Value
      Catch ex As Exception
         m_Value = 0.0
         Return m_Value
      End Try
   End Get
   Set(ByVal Value As Single)
      ' The getter always recomputes m_Value from m_RawString, so a value assigned here is
      ' replaced on the next read.
      m_Value = Value
   End Set
End Property

Public Property DataType() As eDataType
   Get
      Return m_eDataType
   End Get

   Set(ByVal Value As eDataType)
      m_eDataType = Value
   End Set
End Property

Public Property RawString() As String
   Get
      Return m_RawString
   End Get

   Set(ByVal Value As String)
      m_RawString = Value
   End Set
End Property

Public Property Name() As String
   Get
      Return m_Name
   End Get

   Set(ByVal Value As String)
      m_Name = Value
   End Set
End Property

Public Property Scale() As Single
   Get
      Return m_Scale
   End Get

   Set(ByVal Value As Single)
      m_Scale = Value
   End Set
End Property

Public Property Offset() As Single
   Get
      Return m_Offset
   End Get

   Set(ByVal Value As Single)
      m_Offset = Value
   End Set
End Property

Public Property DisplayType() As eDisplayType
   Get
      Return m_eDisplayType
   End Get

   Set(ByVal Value As eDisplayType)
      m_eDisplayType = Value
   End Set
End Property

End Class
