' Exception that pairs a category from ErrorTypes with description text. Every constructor routes
' through SetType, which stores the category and picks the text. The results are read back through
' the Type and Description properties.
Namespace PMT

    Public Class GanttError
        Inherits Exception

        Public Enum ErrorTypes
            Unspecific = 0
            DuplicateResource = 1
            UnknownResource = 2
            DuplicateOperation = 3
            UnknownOperation = 4
            DuplicateJob = 5
            UnknownJob = 6
            InvalidParameters = 7
        End Enum

        Public Sub New()

            SetType(ErrorTypes.Unspecific)

        End Sub

        Public Sub New(ByVal errType As ErrorTypes)

            SetType(errType)

        End Sub

        Public Sub New(ByVal errType As ErrorTypes, ByVal errDescription As String)

            SetType(errType, errDescription)

        End Sub

        ''' <summary>
        ''' A description that is not blank after trimming wins over the default, so
        ''' SetType(UnknownJob, "  bad id ") stores "bad id". An all-space description falls back to
        ''' "Unknown Job identifier". Because SetType is public, it can also be called after
        ''' construction to replace both values.
        ''' </summary>
        Public Sub SetType(ByVal newType As ErrorTypes, Optional ByVal newDescription As String = "")

            If newDescription.Trim().Length <> 0 Then
                txt = newDescription.Trim()
            Else
                Select Case newType
                    Case ErrorTypes.DuplicateResource
                        txt = "Duplicate resource identifier"
                    Case ErrorTypes.UnknownResource
                        txt = "Unknown resource identifier"
                    Case ErrorTypes.DuplicateOperation
                        txt = "Duplicate operation identifier"
                    Case ErrorTypes.UnknownOperation
                        txt = "Unknown operation identifier"
                    Case ErrorTypes.DuplicateJob
                        txt = "Duplicate Job identifier"
                    Case ErrorTypes.UnknownJob
                        txt = "Unknown Job identifier"
                    Case ErrorTypes.InvalidParameters
                        txt = "Invalid parameters"
                    ' This branch catches Unspecific as well as any integer cast to ErrorTypes
                    ' that matches no named member.
                    Case Else
                        txt = "Unspecified error"
                End Select
            End If
            m_Type = newType

        End Sub

        Public ReadOnly Property [Type]() As ErrorTypes
            Get
                Return m_Type
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return txt
            End Get
        End Property

        Private m_Type As ErrorTypes
        ''' <summary>
        ''' Always holds trimmed text once any constructor has run.
        ''' </summary>
        Private txt As String

    End Class

End Namespace
