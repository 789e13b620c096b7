Option Strict Off
Option Explicit On

Partial Public Class VSPFDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class soilInfoRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsP14Null() As Boolean
            Return Me.IsNull(Me.tablesoilInfo.P14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetP14Null()
            Me(Me.tablesoilInfo.P14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsP15Null() As Boolean
            Return Me.IsNull(Me.tablesoilInfo.P15Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetP15Null()
            Me(Me.tablesoilInfo.P15Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TempRow
        Inherits Global.System.Data.DataRow
        
        Private tableTemp As TempDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTemp = CType(Me.Table,TempDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P1() As String
            Get
                Return CType(Me(Me.tableTemp.P1Column),String)
            End Get
            Set
                Me(Me.tableTemp.P1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P2() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P2' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P3() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P3' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P4() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P4' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P5() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P5' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P6() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P6' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P7() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P7' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P8() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P8' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P9() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P9' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P10() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P10' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P11() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P11' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P12() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P12' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P13() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P13' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P14() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P14' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P15() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P15' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P16() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P16' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P17() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P17' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P18() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P18' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P19() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P19' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P20() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P20' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P21() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P21' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P22() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P22' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P23() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P23' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P24() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P24' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P25() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P25' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P26() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P26' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P27() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P27' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P28() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P28' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P29() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P29' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P30() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P30' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P31() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P31' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P32() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P32' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P33() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P33' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P34() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P34' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P35() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P35' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P36() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P36' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P37() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P37' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P38() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P38' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P39() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P39' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P40() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp.P40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P40' in table 'Temp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp.P40Column) = value
            End Set
        End Property
        
    End Class
    
End Class
