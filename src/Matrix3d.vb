''' <summary>
''' A 4x4 transform applied to column vectors, so a point becomes M times [x y z 1]. The builders
''' keep the bottom row at 0, 0, 0, 1, so column 3 holds the translation and w stays 1.
''' </summary>
Public Class Matrix3d

   ''' <summary>
   ''' Both bounds are 3, giving indices 0 to 3, so this is 4x4.
   ''' </summary>
   Private fValues(3, 3) As Double

   Public Sub New()

      Reset()

   End Sub
   ''' <summary>
   ''' Reads indices 0 to 3 of each dimension. A smaller array throws IndexOutOfRangeException and
   ''' extra cells are ignored. MatrixSet follows the same rule.
   ''' </summary>
   Public Sub New(ByVal fNewValues(,) As Double)

      Dim iRow As Integer
      Dim iCol As Integer

      For iRow = 0 To 3
         For iCol = 0 To 3
            fValues(iRow, iCol) = fNewValues(iRow, iCol)
         Next iCol
      Next iRow

   End Sub
   Public Sub MatrixCopy(matSrc As Matrix3d)
      'copies the src matrix to this matrix
      Dim iRow As Integer
      Dim iCol As Integer

      For iRow = 0 To 3
         For iCol = 0 To 3
            fValues(iRow, iCol) = matSrc.fValues(iRow, iCol)
         Next iCol
      Next iRow

   End Sub
   ''' <summary>
   ''' The caller must pass an array already sized at least (3, 3). It is filled in place, not
   ''' reallocated.
   ''' </summary>
   Public Sub MatrixGet(ByRef fNewValues(,) As Double)

      Dim iRow As Integer
      Dim iCol As Integer

      For iRow = 0 To 3
         For iCol = 0 To 3
           fNewValues(iRow, iCol) = fValues(iRow, iCol)
         Next iCol
      Next iRow

   End Sub
   ''' <summary>
   ''' Pre-multiplies, so this = matrix2 times this. With column vectors, matrix2 acts after the
   ''' transforms already held, so the builder calls run in the order a point sees them.
   ''' </summary>
   Public Sub MatrixMultiply(matrix2 As Matrix3d)

      'multiply this matrix by matrix2
      Dim i As Integer
      Dim j As Integer
      Dim k As Integer
      ' The product goes to a temporary first. Writing into fValues directly would overwrite cells
      ' still needed later in the loop, and would break when matrix2 is Me.
      Dim resultantMatrix As New Matrix3d

      For i = 0 To 3
         For j = 0 To 3
            resultantMatrix.fValues(i, j) = 0
            For k = 0 To 3
               resultantMatrix.fValues(i, j) = resultantMatrix.fValues(i, j) + matrix2.fValues(i, k) * fValues(k, j)
            Next k
         Next j
      Next i

      'save the resultant matrix into this matrix
      For i = 0 To 3
         For j = 0 To 3
            fValues(i, j) = resultantMatrix.fValues(i, j)
         Next j
      Next i

   End Sub
   ''' <summary>
   ''' Post-multiplies, so this = this times matrix2. Here matrix2 acts on a point before the
   ''' transforms already held, which is the reverse of MatrixMultiply.
   ''' </summary>
   Public Sub MatrixMultiplyBSW(matrix2 As Matrix3d)

      'multiply this matrix by matrix2
      Dim i As Integer
      Dim j As Integer
      Dim k As Integer
      Dim resultantMatrix As New Matrix3d

      For i = 0 To 3
         For j = 0 To 3
            resultantMatrix.fValues(i, j) = 0
            For k = 0 To 3
               resultantMatrix.fValues(i, j) = resultantMatrix.fValues(i, j) + fValues(i, k) * matrix2.fValues(k, j)
            Next k
         Next j
      Next i

      'save the resultant matrix into this matrix
      For i = 0 To 3
         For j = 0 To 3
            fValues(i, j) = resultantMatrix.fValues(i, j)
         Next j
      Next i

   End Sub
   Public Sub MatrixSet(fNewValues(,) As Double)

      Dim iRow As Integer
      Dim iCol As Integer

      For iRow = 0 To 3
         For iCol = 0 To 3
            fValues(iRow, iCol) = fNewValues(iRow, iCol)
         Next iCol
      Next iRow

   End Sub
   ''' <summary>
   ''' Y is negated and Z is multiplied by fElevMult before the transform, and the outputs are not
   ''' flipped back. Example: the identity matrix with (2, 3, 4) and fElevMult 10 gives (2, -3, 40).
   ''' </summary>
   Public Sub PointMultiply(ByRef fX As Double, ByRef fY As Double, ByRef fZ As Double, fElevMult As Double)

      Dim i As Integer
      Dim j As Integer
      Dim workingPoint(4) As Double
      Dim resultantPoint(4) As Double

      'create a working point to be multiplied
      workingPoint(0) = fX
      workingPoint(1) = -fY  'the negative is needed because positive y is UP (south), but the conversion from xyz to row column is defined as DOWN
      workingPoint(2) = fZ * fElevMult
      workingPoint(3) = 1

      'multiply the point by the matrix
      For i = 0 To 3
         resultantPoint(i) = 0
         For j = 0 To 3
            resultantPoint(i) = resultantPoint(i) + fValues(i, j) * workingPoint(j)
         Next j
      Next i

      'save the result
      fX = resultantPoint(0)
      fY = resultantPoint(1)
      fZ = resultantPoint(2)

      'check for out of bounds error
      If fX > Integer.MaxValue Then fX = Integer.MaxValue
      If fX < -Integer.MaxValue Then fX = -Integer.MaxValue
      If fY > Integer.MaxValue Then fY = Integer.MaxValue
      If fY < -Integer.MaxValue Then fY = -Integer.MaxValue
      If fZ > Integer.MaxValue Then fZ = Integer.MaxValue
      If fZ < -Integer.MaxValue Then fZ = -Integer.MaxValue

   End Sub
   ''' <summary>
   ''' The same product as PointMultiply, but with no Y flip, no elevation factor and no clamping.
   ''' </summary>
   Public Sub ProductOf(ByRef fX As Double, ByRef fY As Double, ByRef fZ As Double)
      'applies the matrix to the given point in 3d space

      Dim i As Integer
      Dim j As Integer
      Dim workingPoint(4) As Double
      Dim resultantPoint(4) As Double

      'create a working point to be multiplied
      workingPoint(0) = fX
      workingPoint(1) = fY
      workingPoint(2) = fZ
      workingPoint(3) = 1

      'multiply the point by the matrix
      For i = 0 To 3
         resultantPoint(i) = 0
         For j = 0 To 3
            resultantPoint(i) = resultantPoint(i) + fValues(i, j) * workingPoint(j)
         Next j
      Next i

      'save the result
      fX = resultantPoint(0)
      fY = resultantPoint(1)
      fZ = resultantPoint(2)

   End Sub
   ''' <summary>
   ''' Only the translation column is rewritten, so the given point maps onto itself. resultantPoint
   ''' already includes the current translation, so the point stays fixed only if that column is
   ''' zero on entry. Example: after RotateZ(pi/2), SetFixedPoint(1, 0, 0) gets M·p = (0, 1, 0) and
   ''' sets the translation to (1, -1, 0). The arguments are ByRef but never changed.
   ''' </summary>
   Public Sub SetFixedPoint(ByRef fX As Double, ByRef fY As Double, ByRef fZ As Double)
      'multiply the given point by this matrix
      'then calculate the translation and save it to this matrix's
      'translation part

      Dim i As Integer
      Dim j As Integer
      Dim workingPoint(4) As Double
      Dim resultantPoint(4) As Double

      'create a working point to be multiplied
      workingPoint(0) = fX
      workingPoint(1) = fY
      workingPoint(2) = fZ
      workingPoint(3) = 1

      'multiply the point by the matrix
      For i = 0 To 3
         resultantPoint(i) = 0
         For j = 0 To 3
            resultantPoint(i) = resultantPoint(i) + fValues(i, j) * workingPoint(j)
         Next j
      Next i

      'now set the translation part of the matrix
      fValues(0, 3) = fX - resultantPoint(0)
      fValues(1, 3) = fY - resultantPoint(1)
      fValues(2, 3) = fZ - resultantPoint(2)

   End Sub
   Public Sub Reset()
      'reset this matrix to the identity matrix 
      Dim iRow As Integer
      Dim iCol As Integer

      For iRow = 0 To 3
         For iCol = 0 To 3
            If iRow = iCol Then
               fValues(iRow, iCol) = 1
            Else
               fValues(iRow, iCol) = 0
            End If
         Next iCol
      Next iRow

   End Sub
   ''' <summary>
   ''' A right-handed rotation about X: y' = y·cos - z·sin and z' = y·sin + z·cos. A zero angle
   ''' returns early and leaves the matrix untouched.
   ''' </summary>
   Public Sub RotateX(fRadians As Double)

      If fRadians = 0 Then Exit Sub

      ' A new Matrix3d starts as the identity through Reset, so only the cos and sin cells alter
      ' it.
      Dim matX As New Matrix3d

      'reset all parts of the matrix to 0
      matX.fValues(0, 1) = 0
      matX.fValues(0, 2) = 0
      matX.fValues(0, 3) = 0

      matX.fValues(1, 0) = 0
      matX.fValues(1, 3) = 0

      matX.fValues(2, 0) = 0
      matX.fValues(2, 3) = 0

      matX.fValues(3, 0) = 0
      matX.fValues(3, 1) = 0
      matX.fValues(3, 2) = 0

      'set parts of the matrix necessary for rotation
      matX.fValues(0, 0) = 1
      matX.fValues(3, 3) = 1

      matX.fValues(1, 1) = Math.Cos(fRadians)
      matX.fValues(2, 2) = Math.Cos(fRadians)
      matX.fValues(1, 2) = -Math.Sin(fRadians)
      matX.fValues(2, 1) = Math.Sin(fRadians)

      'now multiply the rotation matrix by this matrix
      Me.MatrixMultiply(matX)

   End Sub
   ''' <summary>
   ''' About Y: x' = x·cos + z·sin and z' = -x·sin + z·cos.
   ''' </summary>
   Public Sub RotateY(fRadians As Double)

      If fRadians = 0 Then Exit Sub

      Dim matY As New Matrix3d

      'reset all parts of the matrix to 0
      matY.fValues(0, 1) = 0
      matY.fValues(0, 3) = 0

      matY.fValues(1, 0) = 0
      matY.fValues(1, 2) = 0
      matY.fValues(1, 3) = 0

      matY.fValues(2, 1) = 0
      matY.fValues(2, 3) = 0

      matY.fValues(3, 0) = 0
      matY.fValues(3, 1) = 0
      matY.fValues(3, 2) = 0

      'set parts of the matrix necessary for rotation
      matY.fValues(1, 1) = 1
      matY.fValues(3, 3) = 1

      matY.fValues(0, 0) = Math.Cos(fRadians)
      matY.fValues(2, 2) = Math.Cos(fRadians)
      matY.fValues(2, 0) = -Math.Sin(fRadians)
      matY.fValues(0, 2) = Math.Sin(fRadians)

      'now multiply the rotation matrix by this matrix
      Me.MatrixMultiply(matY)

   End Sub
   ''' <summary>
   ''' About Z: x' = x·cos - y·sin and y' = x·sin + y·cos. Example: pi/2 takes (1, 0, 0) to (0, 1,
   ''' 0), up to rounding.
   ''' </summary>
   Public Sub RotateZ(fRadians As Double)

      If fRadians = 0 Then Exit Sub

      Dim matZ As New Matrix3d

      'reset all parts of the matrix to 0
      matZ.fValues(0, 2) = 0
      matZ.fValues(0, 3) = 0

      matZ.fValues(1, 2) = 0
      matZ.fValues(1, 3) = 0

      matZ.fValues(2, 0) = 0
      matZ.fValues(2, 1) = 0
      matZ.fValues(2, 3) = 0

      matZ.fValues(3, 0) = 0
      matZ.fValues(3, 1) = 0
      matZ.fValues(3, 2) = 0

      'set parts of the matrix necessary for rotation
      matZ.fValues(2, 2) = 1
      matZ.fValues(3, 3) = 1

      matZ.fValues(0, 0) = Math.Cos(fRadians)
      matZ.fValues(1, 1) = Math.Cos(fRadians)
      matZ.fValues(0, 1) = -Math.Sin(fRadians)
      matZ.fValues(1, 0) = Math.Sin(fRadians)

      'now multiply the rotation matrix by this matrix
      Me.MatrixMultiply(matZ)

   End Sub
   ''' <summary>
   ''' Because it pre-multiplies, it also scales any translation already held. Translate(10, 0, 0)
   ''' then Scale(2) maps the origin to (20, 0, 0). A scale of 0 is not skipped and makes the matrix
   ''' singular.
   ''' </summary>
   Public Sub Scale(fScale As Double)
      'scales the x,y, and z by the given value

      Dim matScale As New Matrix3d

      'reset all parts of the matrix to 0
      matScale.fValues(0, 1) = 0
      matScale.fValues(0, 2) = 0
      matScale.fValues(0, 3) = 0

      matScale.fValues(1, 0) = 0
      matScale.fValues(1, 2) = 0
      matScale.fValues(1, 3) = 0

      matScale.fValues(2, 0) = 0
      matScale.fValues(2, 1) = 0
      matScale.fValues(2, 3) = 0

      matScale.fValues(3, 0) = 0
      matScale.fValues(3, 1) = 0
      matScale.fValues(3, 2) = 0
      matScale.fValues(3, 3) = 1

      'set parts of the matrix necessary for scale
      matScale.fValues(0, 0) = fScale
      matScale.fValues(1, 1) = fScale
      matScale.fValues(2, 2) = fScale

      'now multiply the scale matrix by this matrix
      Me.MatrixMultiply(matScale)

   End Sub
   ''' <summary>
   ''' Z gets its own factor. Like Scale, it also scales any translation already held.
   ''' </summary>
   Public Sub Scale3D(fXYScale As Double, fZScale As Double)
      'scales the x and y by the given value and z by the other given value

      Dim matScale As New Matrix3d

      'reset all parts of the matrix to 0
      matScale.fValues(0, 1) = 0
      matScale.fValues(0, 2) = 0
      matScale.fValues(0, 3) = 0

      matScale.fValues(1, 0) = 0
      matScale.fValues(1, 2) = 0
      matScale.fValues(1, 3) = 0

      matScale.fValues(2, 0) = 0
      matScale.fValues(2, 1) = 0
      matScale.fValues(2, 3) = 0

      matScale.fValues(3, 0) = 0
      matScale.fValues(3, 1) = 0
      matScale.fValues(3, 2) = 0
      matScale.fValues(3, 3) = 1

      'set parts of the matrix necessary for scale
      matScale.fValues(0, 0) = fXYScale
      matScale.fValues(1, 1) = fXYScale
      matScale.fValues(2, 2) = fZScale

      'now multiply the scale matrix by this matrix
      Me.MatrixMultiply(matScale)

   End Sub
   ''' <summary>
   ''' The offset is added after the transforms already held. And does not short-circuit, so all
   ''' three comparisons run.
   ''' </summary>
   Public Sub Translate(fDX As Double, fDY As Double, fDZ As Double)
      'translates the x,y, and z by the given values

      If fDX = 0 And fDY = 0 And fDZ = 0 Then Exit Sub

      Dim matTranslation As New Matrix3d

         'set the diagonal to 1 and the other parts of the matrix to 0
      matTranslation.fValues(0, 0) = 1
      matTranslation.fValues(1, 1) = 1
      matTranslation.fValues(2, 2) = 1
      matTranslation.fValues(3, 3) = 1

      matTranslation.fValues(0, 1) = 0
         matTranslation.fValues(0, 2) = 0

         matTranslation.fValues(1, 0) = 0
         matTranslation.fValues(1, 2) = 0

         matTranslation.fValues(2, 0) = 0
         matTranslation.fValues(2, 1) = 0

         matTranslation.fValues(3, 0) = 0
         matTranslation.fValues(3, 1) = 0
         matTranslation.fValues(3, 2) = 0

         'set parts of the matrix necessary for translation

         matTranslation.fValues(0, 3) = fDX
         matTranslation.fValues(1, 3) = fDY
         matTranslation.fValues(2, 3) = fDZ

         'now multiply the translation matrix by this matrix
         Me.MatrixMultiply(matTranslation)

   End Sub
   ''' <summary>
   ''' Writes the inverse of inputMatrix into this matrix as adjugate divided by determinant.
   ''' inputMatrix must not be Me, because Adjoint overwrites this matrix before Det4x4 reads the
   ''' input.
   ''' </summary>
   Public Sub Inverse(inputMatrix As Matrix3d)
      'calculates the inverse of the given matrix

      Dim fDet As Double
      Dim i As Integer
      Dim j As Integer

      Me.Adjoint(inputMatrix)
      fDet = Me.Det4x4(inputMatrix)

      ' A determinant under 1e-7 in size counts as singular and yields an all-zero matrix, not the
      ' identity and not an exception.
      If Math.Abs(fDet) < 0.0000001 Then
         For i = 0 To 3
            For j = 0 To 3
               fValues(i, j) = 0
            Next j
         Next i
      Else
         ' Example: for the identity scaled by 2, the determinant is 8 and the adjugate diagonal
         ' is 4, 4, 4, 8, giving 0.5, 0.5, 0.5, 1.
         For i = 0 To 3
            For j = 0 To 3
               fValues(i, j) = fValues(i, j) / fDet
            Next j
         Next i
      End If

   End Sub
   ''' <summary>
   ''' Letters are rows and digits are columns, so b3 is row 1, column 2. Cell (j, i) gets cofactor
   ''' (i, j) with sign (-1)^(i+j), which forms the adjugate. All inputs are read into locals first,
   ''' so Adjoint(Me) works.
   ''' </summary>
   Public Sub Adjoint(inputMatrix As Matrix3d)

      Dim a1 As Double = inputMatrix.fValues(0, 0) 'ensure input matrix is not modified
      Dim b1 As Double, c1 As Double, d1 As Double
      Dim a2 As Double = inputMatrix.fValues(0, 1)
      Dim b2 As Double, c2 As Double, d2 As Double
      Dim a3 As Double = inputMatrix.fValues(0, 2)
      Dim b3 As Double, c3 As Double, d3 As Double
      Dim a4 As Double = inputMatrix.fValues(0, 3)
      Dim b4 As Double, c4 As Double, d4 As Double

      b1 = inputMatrix.fValues(1, 0)
      b2 = inputMatrix.fValues(1, 1)
      b3 = inputMatrix.fValues(1, 2)
      b4 = inputMatrix.fValues(1, 3)

      c1 = inputMatrix.fValues(2, 0)
      c2 = inputMatrix.fValues(2, 1)
      c3 = inputMatrix.fValues(2, 2)
      c4 = inputMatrix.fValues(2, 3)

      d1 = inputMatrix.fValues(3, 0)
      d2 = inputMatrix.fValues(3, 1)
      d3 = inputMatrix.fValues(3, 2)
      d4 = inputMatrix.fValues(3, 3)

      fValues(0, 0) = Me.Det3x3(b2, c2, d2, b3, c3, d3, b4, c4, d4)
      fValues(1, 0) = -Me.Det3x3(b1, c1, d1, b3, c3, d3, b4, c4, d4)
      fValues(2, 0) = Me.Det3x3(b1, c1, d1, b2, c2, d2, b4, c4, d4)
      fValues(3, 0) = -Me.Det3x3(b1, c1, d1, b2, c2, d2, b3, c3, d3)

      fValues(0, 1) = -Me.Det3x3(a2, c2, d2, a3, c3, d3, a4, c4, d4)
      fValues(1, 1) = Me.Det3x3(a1, c1, d1, a3, c3, d3, a4, c4, d4)
      fValues(2, 1) = -Me.Det3x3(a1, c1, d1, a2, c2, d2, a4, c4, d4)
      fValues(3, 1) = Me.Det3x3(a1, c1, d1, a2, c2, d2, a3, c3, d3)

      fValues(0, 2) = Me.Det3x3(a2, b2, d2, a3, b3, d3, a4, b4, d4)
      fValues(1, 2) = -Me.Det3x3(a1, b1, d1, a3, b3, d3, a4, b4, d4)
      fValues(2, 2) = Me.Det3x3(a1, b1, d1, a2, b2, d2, a4, b4, d4)
      fValues(3, 2) = -Me.Det3x3(a1, b1, d1, a2, b2, d2, a3, b3, d3)

      fValues(0, 3) = -Me.Det3x3(a2, b2, c2, a3, b3, c3, a4, b4, c4)
      fValues(1, 3) = Me.Det3x3(a1, b1, c1, a3, b3, c3, a4, b4, c4)
      fValues(2, 3) = -Me.Det3x3(a1, b1, c1, a2, b2, c2, a4, b4, c4)
      fValues(3, 3) = Me.Det3x3(a1, b1, c1, a2, b2, c2, a3, b3, c3)

   End Sub
   ''' <summary>
   ''' Expands along row 0 and uses no state of Me, so any instance can evaluate any matrix.
   ''' Example: the identity gives 1, and so does any pure rotation.
   ''' </summary>
   Public Function Det4x4(inputMatrix As Matrix3d) As Double
      'calculates the determinant of the given matrix


      Dim a1 As Double = inputMatrix.fValues(0, 0) 'ensure input matrix is not modified
      Dim b1 As Double, c1 As Double, d1 As Double, e1 As Double
      Dim a2 As Double = inputMatrix.fValues(0, 1)
      Dim b2 As Double, c2 As Double, d2 As Double
      Dim a3 As Double = inputMatrix.fValues(0, 2)
      Dim b3 As Double, c3 As Double, d3 As Double
      Dim a4 As Double = inputMatrix.fValues(0, 3)
      Dim b4 As Double, c4 As Double, d4 As Double

      b1 = inputMatrix.fValues(1, 0)
      b2 = inputMatrix.fValues(1, 1)
      b3 = inputMatrix.fValues(1, 2)
      b4 = inputMatrix.fValues(1, 3)

      c1 = inputMatrix.fValues(2, 0)
      c2 = inputMatrix.fValues(2, 1)
      c3 = inputMatrix.fValues(2, 2)
      c4 = inputMatrix.fValues(2, 3)

      d1 = inputMatrix.fValues(3, 0)
      d2 = inputMatrix.fValues(3, 1)
      d3 = inputMatrix.fValues(3, 2)
      d4 = inputMatrix.fValues(3, 3)

      e1 = a1 * Me.Det3x3(b2, c2, d2, b3, c3, d3, b4, c4, d4) - a2 * Me.Det3x3(b1, c1, d1, b3, c3, d3, b4, c4, d4) + a3 * Me.Det3x3(b1, c1, d1, b2, c2, d2, b4, c4, d4) - a4 * Me.Det3x3(b1, c1, d1, b2, c2, d2, b3, c3, d3)

      Det4x4 = e1

   End Function
   ''' <summary>
   ''' Expands along a1, b1 and c1. A determinant is unchanged by transposing, so the nine values
   ''' may be passed row by row or column by column.
   ''' </summary>
   Public Function Det3x3(a1 As Double, a2 As Double, a3 As Double, b1 As Double, b2 As Double, b3 As Double, c1 As Double, c2 As Double, c3 As Double) As Double

      Det3x3 = a1 * Me.Det2x2(b2, b3, c2, c3) - b1 * Me.Det2x2(a2, a3, c2, c3) + c1 * Me.Det2x2(a2, a3, b2, b3)

   End Function
   ''' <summary>
   ''' This is the matrix [[a, b], [c, d]]. Example: (1, 2, 3, 4) gives -2.
   ''' </summary>
   Public Function Det2x2(a As Double, b As Double, c As Double, d As Double) As Double

      Det2x2 = a * d - b * c

   End Function

End Class
