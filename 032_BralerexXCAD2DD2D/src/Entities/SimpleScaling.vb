' Scaling transformation that rescales one D2DPoint about the origin, with ScaleType choosing
' which factor goes on which axis. Apply and Revert share the inherited matrix and one-element
' temp point array: each copies the point in, builds a pure scale matrix, transforms it and writes
' the result back into the same point. Both skip points whose CanDoAction rejects the action type
' given at construction. One instance can therefore be passed to a shape's ApplyTransformation and
' later to RevertTransformation. Because those buffers are reused on every call, calls on one
' instance must not overlap.
Imports System.Drawing.Drawing2D
 
Namespace Entities
    Public Class SimpleScaling
        Inherits BaseTransformation

#Region "Private Members"
        Private mScaleX As Single
        Private mScaleY As Single
        ''' <summary>
        ''' ByX and ByY modes scale both axes uniformly by one factor, and the Only modes leave the
        ''' other axis at 1.
        ''' </summary>
        Private mScaleType As Common.nmScaleType
#End Region

#Region "Public Properties"
        Public Property ScaleX() As Single
            Get
                Return mScaleX
            End Get
            Set(ByVal Value As Single)
                mScaleX = Value
            End Set
        End Property

        Public Property ScaleY() As Single
            Get
                Return mScaleY
            End Get
            Set(ByVal Value As Single)
                mScaleY = Value
            End Set
        End Property

        Public Property ScaleType() As Common.nmScaleType
            Get
                Return mScaleType
            End Get
            Set(ByVal Value As Common.nmScaleType)
                mScaleType = Value
            End Set
        End Property
#End Region

#Region "Constructors"
        Public Sub New(ByVal piScaleX As Single, ByVal piScaleY As Single, _
                        ByVal piScaleType As Common.nmScaleType, _
                        ByVal piActionType As Common.nmDesigner2DStatus)
            mScaleX = piScaleX
            mScaleY = piScaleY
            mScaleType = piScaleType
            ' mActionType is inherited and is what each point checks in CanDoAction before it is
            ' moved.
            mActionType = piActionType
        End Sub
#End Region

#Region "Apply"
        Public Overrides Sub Apply(ByRef piPoint As D2DPoint)
            Try
                If piPoint.CanDoAction(mActionType) Then
                    mCalculateMatrix.Reset()

                    'Reset Temp Point
                    mTempPoint(0).X = piPoint.X
                    mTempPoint(0).Y = piPoint.Y

                    'Reset Matrix
                    mCalculateMatrix.Reset()

                    'Genera la matrice di trasformazione
                    Select Case mScaleType
                        ' Example: (4, 5) with ScaleX 2 and ScaleY 3 becomes (8, 10) under
                        ' ScaleBothByX, (8, 5) under ScaleOnlyX and (8, 15) under ScaleBoth. A
                        ' ScaleType outside these five cases leaves the reset identity matrix, so
                        ' the point is unchanged.
                        Case Common.nmScaleType.ScaleBothByX
                            mCalculateMatrix.Scale(mScaleX, mScaleX)

                        Case Common.nmScaleType.ScaleBothByY
                            mCalculateMatrix.Scale(mScaleY, mScaleY)

                        Case Common.nmScaleType.ScaleOnlyX
                            mCalculateMatrix.Scale(mScaleX, 1.0)

                        Case Common.nmScaleType.ScaleOnlyY
                            mCalculateMatrix.Scale(1.0, mScaleY)

                        Case Common.nmScaleType.ScaleBoth
                            mCalculateMatrix.Scale(mScaleX, mScaleY)

                    End Select

                    'Trasforma il punto
                    mCalculateMatrix.TransformPoints(mTempPoint)

                    'Sostituisce i nuovi valori al vecchio punto
                    piPoint.X = mTempPoint(0).X
                    ' Writing the result into the ByRef parameter changes the point the caller
                    ' passed, so a shape's vertex moves in place.
                    piPoint.Y = mTempPoint(0).Y
                End If

            Catch exc As Exception
                ' Any error, including from CanDoAction, is rethrown as a general Exception
                ' prefixed with the method name.
                Throw New Exception("SimpleScaling.Apply: " & exc.Message)
            End Try
        End Sub
#End Region

#Region "Revert"
        ''' <summary>
        ''' Builds the matrix from the reciprocal factors chosen by ScaleType. It touches only points
        ''' that accept the action type, as Apply does.
        ''' </summary>
        Public Overrides Sub Revert(ByRef piPoint As D2DPoint)
            Try
                If piPoint.CanDoAction(mActionType) Then
                    mCalculateMatrix.Reset()

                    'Reset Temp Point
                    mTempPoint(0).X = piPoint.X
                    mTempPoint(0).Y = piPoint.Y

                    'Reset Matrix
                    mCalculateMatrix.Reset()

                    'Genera la matrice di trasformazione
                    Select Case mScaleType
                        ' With ScaleX 2 under ScaleBothByX, (8, 10) goes back to (4, 5). The
                        ' inverse holds only if the factors and ScaleType have not changed since
                        ' Apply; Single arithmetic may leave small rounding differences.
                        Case Common.nmScaleType.ScaleBothByX
                            mCalculateMatrix.Scale(1.0F / mScaleX, 1.0F / mScaleX)

                        Case Common.nmScaleType.ScaleBothByY
                            mCalculateMatrix.Scale(1.0F / mScaleY, 1.0F / mScaleY)

                        Case Common.nmScaleType.ScaleOnlyX
                            mCalculateMatrix.Scale(1.0F / mScaleX, 1.0F)

                        Case Common.nmScaleType.ScaleOnlyY
                            mCalculateMatrix.Scale(1.0F, 1.0F / mScaleY)

                        Case Common.nmScaleType.ScaleBoth
                            mCalculateMatrix.Scale(1.0F / mScaleX, 1.0F / mScaleY)

                    End Select

                    'Trasforma il punto
                    mCalculateMatrix.TransformPoints(mTempPoint)

                    'Sostituisce i nuovi valori al vecchio punto
                    piPoint.X = mTempPoint(0).X
                    piPoint.Y = mTempPoint(0).Y
                End If
            Catch exc As Exception
                Throw New Exception("SimpleScaling.Revert: " & exc.Message)
            End Try
        End Sub
#End Region

    End Class
End Namespace
