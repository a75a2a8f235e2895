' Reflection helpers that move values between objects by property name, plus small unit, colour
' and coordinate conversions. CopiaProperty walks the source's public properties and hands each
' readable value to SetProperty, which finds the target property ignoring case and converts the
' value to its type. GetProperty reads in the opposite direction, turning enums into integers and
' strings through PulisciStringa_PerDB, while SetProperty passes incoming strings through
' PulisciStringa_DaDB, so apostrophes and backticks are swapped on the way out and back.
' CreateClass builds a runtime type from a name-to-type dictionary, such as the one
' EstraiProperties derives from a DataRow's columns. Most errors are written to the console or
' suppressed, not thrown.
Imports System.Reflection.Emit
Imports System.Reflection
Namespace Convertitore
Public Module Convertitore

    ''' <summary> Copia una classe in un'altra basandosi sui nomi delle properties</summary>
    Sub CopiaProperty(ByVal origine As Object, ByRef destinazione As Object, ByVal esclusioni() As String)
        If origine Is Nothing OrElse destinazione Is Nothing Then Exit Sub
        ' An exception while reading a source property skips that property and the copy goes on.
        ' Errors inside SetProperty are caught there and do not stop the loop.
        Try
            ' ricopia proprietà base
            For Each p As PropertyInfo In origine.GetType.GetProperties
                ' Exclusions match the exact, case-sensitive name; a Nothing array makes Contains
                ' throw, which the outer Catch logs, ending the whole copy.
                If esclusioni.Contains(p.Name) Then
                    Continue For
                End If
                ' An indexed property makes GetValue throw without index arguments, and the inner
                ' Catch absorbs that, so only that property is skipped.
                If p.CanRead Then
                    Try
                        ' The value goes through SetProperty's string branch, so backticks in a
                        ' source string become apostrophes in the destination.
                        SetProperty(destinazione, p.Name, p.GetValue(origine))
                    Catch exProp As Exception
                        Console.WriteLine(exProp.Message)
                    End Try
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary> Legge il valore della proprietà a partire dal nome</summary>
    Function GetProperty(ByVal obj As Object, proprietà As String) As Object
        If obj Is Nothing Then Return Nothing
        Dim pi As PropertyInfo = obj.GetType.GetProperty(proprietà, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)
        Try
            ' A missing or write-only property returns Nothing, the same as a property whose value
            ' is null.
            If pi Is Nothing OrElse Not pi.CanRead Then Return Nothing
            Dim pv As Object = pi.GetValue(obj)
            ' A null String property yields String.Empty; null values of any other type come back
            ' as Nothing.
            If pv Is Nothing Then
                Select Case Type.GetTypeCode(pi.PropertyType)
                    Case TypeCode.String : Return String.Empty
                    Case Else : Return pv
                End Select
            End If
            ' Enums leave as their integer value, e.g. E_POSIZIONE.destra returns 2.
            If pi.PropertyType.IsEnum Then
                Return CInt(pi.GetValue(obj))
            Else
                Select Case Type.GetTypeCode(pi.PropertyType)
                    ' The property is read a second time here; e.g. "dell'anno" comes back as
                    ' "dell`anno".
                    Case TypeCode.String : Return PulisciStringa_PerDB(pi.GetValue(obj))
                    Case Else : Return pv
                End Select
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return Nothing
        Finally
            pi = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up a public instance property ignoring case and converts the value with VB CType rules
    ''' for the target's type. "12" into an Integer works, while "abc" throws, is only logged, and
    ''' leaves the property unchanged.
    ''' </summary>
    Sub SetProperty(ByRef obj As Object, proprietà As String, value As Object)
        If obj Is Nothing Then Exit Sub
        Dim pi As PropertyInfo = obj.GetType.GetProperty(proprietà, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)
        Try
            If pi Is Nothing OrElse Not pi.CanWrite Then Exit Sub
            ' resetta il valore se il valore è nullo
            If value Is DBNull.Value OrElse value Is Nothing Then
                pi.SetValue(obj, Nothing)
            ElseIf pi.PropertyType.IsEnum Then
                ' CInt lets numeric strings like "2" set an enum as well as integers do.
                pi.SetValue(obj, CInt(value))
            ElseIf pi.PropertyType.IsArray Then
                Select Case pi.PropertyType.FullName
                    ' Byte arrays are cast explicitly; any other array type is assigned as is and
                    ' must already match.
                    Case GetType(Byte()).FullName : pi.SetValue(obj, CType(value, Byte()))
                    Case Else : pi.SetValue(obj, value)
                End Select
            Else
                ' For Nullable(Of T) the switch uses T's type code, so an Integer? target converts
                ' like Integer, e.g. Decimal 3.7 stores 4. IIf evaluates both branches; for a
                ' non-nullable type GetUnderlyingType returns Nothing, whose type code (Empty) is
                ' discarded.
                Select Case CType(IIf(IsNullableType(pi.PropertyType), Type.GetTypeCode(Nullable.GetUnderlyingType(pi.PropertyType)), Type.GetTypeCode(pi.PropertyType)), TypeCode)
                    Case TypeCode.Boolean : pi.SetValue(obj, CType(value, Boolean))
                    Case TypeCode.Byte : pi.SetValue(obj, CType(value, Byte))
                    Case TypeCode.Char : pi.SetValue(obj, CType(value, Char))
                    Case TypeCode.DateTime : pi.SetValue(obj, CType(value, Date))
                    Case TypeCode.Decimal : pi.SetValue(obj, CType(value, Decimal))
                    Case TypeCode.Double : pi.SetValue(obj, CType(value, Double))
                    Case TypeCode.SByte : pi.SetValue(obj, CType(value, SByte))
                    Case TypeCode.Int16 : pi.SetValue(obj, CType(value, Short))
                    Case TypeCode.Int32 : pi.SetValue(obj, CType(value, Integer))
                    Case TypeCode.Int64 : pi.SetValue(obj, CType(value, Int64))
                    Case TypeCode.Single : pi.SetValue(obj, CType(value, Single))
                    ' Any value is turned to text first, then every backtick becomes an
                    ' apostrophe.
                    Case TypeCode.String : pi.SetValue(obj, PulisciStringa_DaDB(value.ToString))
                    Case TypeCode.UInt16 : pi.SetValue(obj, CType(value, UShort))
                    Case TypeCode.UInt32 : pi.SetValue(obj, CType(value, UInteger))
                    Case TypeCode.UInt64 : pi.SetValue(obj, CType(value, ULong))
                    ' Type codes with no case, such as Object for a Guid, assign the value
                    ' unconverted.
                    Case Else
                        pi.SetValue(obj, value)
                End Select
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            pi = Nothing
        End Try
    End Sub

    Private Function IsNullableType(myType As Type) As Boolean
        ' True only for a closed Nullable(Of T): Integer? gives True, Integer False.
        Return myType.IsGenericType AndAlso myType.GetGenericTypeDefinition() Is GetType(Nullable(Of ))
    End Function

    ''' <summary>
    ''' Each call defines a new run-only dynamic assembly and module, and a public type with a
    ''' default constructor. Every dictionary entry becomes a property backed by a private field
    ''' named "_" plus the key. With On Error Resume Next, a failure in CreateType makes the
    ''' function return Nothing.
    ''' </summary>
    Function CreateClass(className As String, properties As Dictionary(Of String, Type)) As System.Type
        On Error Resume Next
        ' Creazione Assembly e Modulo
        Dim myDomain As AppDomain = AppDomain.CurrentDomain
        Dim myAsmName As AssemblyName = New AssemblyName("MyAssembly")
        Dim myAssembly As AssemblyBuilder = myDomain.DefineDynamicAssembly(myAsmName, AssemblyBuilderAccess.Run)
        Dim myModule As ModuleBuilder = myAssembly.DefineDynamicModule("MyModule")
        Dim myType As TypeBuilder = myModule.DefineType(className, TypeAttributes.Public)

        ' Definizione del costruttore
        myType.DefineDefaultConstructor(MethodAttributes.Public)

        ' Definizione delle Properties in funzione del dictionary
        For Each prop In properties
            ' Create Property Definition
            Dim myPropertyBuilder As PropertyBuilder = myType.DefineProperty(prop.Key,
                                                                             PropertyAttributes.HasDefault,
                                                                             prop.Value, Nothing)

            ' Create Field Definition
            Dim myField As FieldBuilder = myType.DefineField(String.Concat("_", prop.Key),
                                                        prop.Value, FieldAttributes.Private)

            ' Create Property Accessors
            Dim propertyGet As MethodBuilder = myType.DefineMethod("get_" + prop.Key,
                                                                   MethodAttributes.Public Or MethodAttributes.SpecialName Or MethodAttributes.HideBySig,
                                                                   prop.Value,
                                                                   Type.EmptyTypes)

            ' Getter body: load the instance, read the backing field, return it.
            Dim myGetIL As ILGenerator = propertyGet.GetILGenerator()
            myGetIL.Emit(OpCodes.Ldarg_0)
            myGetIL.Emit(OpCodes.Ldfld, myField)
            myGetIL.Emit(OpCodes.Ret)

            Dim propertySet As MethodBuilder = myType.DefineMethod("set_" + prop.Key,
                                                                   MethodAttributes.Public Or MethodAttributes.SpecialName Or MethodAttributes.HideBySig,
                                                                   Nothing,
                                                                   New Type() {prop.Value})

            ' Setter body: load the instance and the incoming value, store it into the field,
            ' return.
            Dim mySetIL As ILGenerator = propertySet.GetILGenerator()
            mySetIL.Emit(OpCodes.Ldarg_0)
            mySetIL.Emit(OpCodes.Ldarg_1)
            mySetIL.Emit(OpCodes.Stfld, myField)
            mySetIL.Emit(OpCodes.Ret)

            ' Linking both accessors makes the property report CanRead and CanWrite, which
            ' GetProperty and SetProperty check.
            myPropertyBuilder.SetGetMethod(propertyGet)
            myPropertyBuilder.SetSetMethod(propertySet)
        Next
        Return myType.CreateType()
    End Function

    ''' <summary>
    ''' Maps each column name to its DataType. A Nothing row or a table with no columns gives an
    ''' empty dictionary.
    ''' </summary>
    Function EstraiProperties(row As DataRow) As Dictionary(Of String, Type)
        On Error Resume Next
        Dim properties As New Dictionary(Of String, Type)
        If Not row Is Nothing AndAlso row.Table.Columns.Count > 0 Then
            For Each col As DataColumn In row.Table.Columns
                properties.Add(col.ColumnName, col.DataType)
            Next
        End If
        Return properties
    End Function

    ''' <summary>
    ''' Splits decimal degrees into degrees, minutes and whole seconds (truncated). E.g. 45.75 gives
    ''' 45, 0.75*3600=2700 s, 45 min, 0 s. Because Floor rounds down, -45.5 gives -46 degrees and 30
    ''' minutes, which CoordinateToDouble turns back into -45.5.
    ''' </summary>
    Sub CoordinateToGradi(valore As Double, ByRef gradi As Double, ByRef minuti As Double, ByRef secondi As Double)
        On Error Resume Next
        gradi = Math.Floor(valore)
        secondi = (valore - gradi) * 3600
        minuti = Math.Floor(secondi / 60)
        secondi = Math.Floor(secondi - (minuti * 60))
    End Sub

    Function CoordinateToDouble(gradi As Double, minuti As Double, secondi As Double) As Double
        On Error Resume Next
        ' Inverse of CoordinateToGradi: 45, 45, 0 gives 45.75.
        Return gradi + (minuti / 60) + (secondi / 3600)
    End Function

    ''' <summary> restituisce la distanza in pixel tra due punti</summary>
    Function Distanza(p1 As Point, p2 As Point) As Double
        ' Euclidean distance; points (0,0) and (3,4) give 5.
        Dim ka As Integer = Math.Abs(p1.X - p2.X)
        Dim kb As Integer = Math.Abs(p1.Y - p2.Y)
        Dim dd As Double = Math.Sqrt(Math.Pow(ka, 2) + Math.Pow(kb, 2))
        Return dd
    End Function

    ''' <summary> converte un valore centimetrico in pixel</summary>
    Function CentrimetriToPixel(cm As Double) As Double
        ' A fixed factor independent of the actual screen: 1 cm gives about 37.8 pixels.
        Return cm / 0.026458
    End Function

    ''' <summary> converte un valore in pixel in centimetri. </summary>
    Function PixelToCentrimetri(pxl As Double) As Double
        ' Same factor as CentrimetriToPixel, so the two undo each other.
        Return pxl * 0.026458
    End Function

    Function ColoreToHEX(color As Color) As String
        ' ToArgb in hex is AARRGGBB; Substring(2) drops alpha, so Color.Red gives "#FF0000" and
        ' transparency is lost.
        Return "#" & color.ToArgb.ToString("X8").Substring(2)
    End Function

    ''' <summary> sostituisce il carattere apice ' con l'apice inglese ` (devo usare il carattere UNICODE &H60)</summary>
    Function PulisciStringa_PerDB(s As String) As String
        On Error Resume Next
        ' Nothing and empty strings are returned unchanged.
        If String.IsNullOrEmpty(s) Then Return s

        ' per inserire nel DB devo sostituire i ' con i `
        ' se non li trova non lancia un eccezione!
        Dim val As String = s
        val = val.Replace("'"c, "`"c)
        Return val
    End Function

    ''' <summary> sostituisce il carattere apice inglese ` con l'apice ' </summary>
    Function PulisciStringa_DaDB(s As String) As String
        On Error Resume Next
        If String.IsNullOrEmpty(s) Then Return s

        ' se non li trova non lancia un eccezione!
        Dim val As String = s
        ' A backtick that was already in the text also becomes an apostrophe, so the round trip
        ' with PulisciStringa_PerDB is exact only for text without backticks.
        val = val.Replace("`"c, "'"c)
        Return val
    End Function

End Module
End Namespace
