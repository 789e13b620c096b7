Option Strict Off
Option Explicit On

Partial Public Class VSPFDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ProjectInfoRow
        Inherits Global.System.Data.DataRow
        
        Private tableProjectInfo As ProjectInfoDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P7() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P7' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P8() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P8' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P9() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P9' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P10() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P10' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P11() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P11' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P12() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P12' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P13() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P13' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P14() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P14' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P15() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P15' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P16() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P16' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P17() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P17' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P18() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P18' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P19() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P19' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P20() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P20' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P21() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P21' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P22() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P22' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P23() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P23' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P24() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P24' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P25() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P25' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P26() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P26' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P27() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P27' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P28() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P28' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P29() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P29' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P30() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P30' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P31() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P31' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P32() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P32' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P33() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P33' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P34() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P34' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P35() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P35' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P36() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P36' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P37() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P37' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P38() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P38' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P39() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P39' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P40() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P40' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P40Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P41() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P41' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P42() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P42' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P43() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P43' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P44() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P44' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property P45() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInfo.P45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P45' in table 'ProjectInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInfo.P45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsP2Null() As Boolean
            Return Me.IsNull(Me.tableProjectInfo.P2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetP2Null()
            Me(Me.tableProjectInfo.P2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsP3Null() As Boolean
            Return Me.IsNull(Me.tableProjectInfo.P3Column)
        End Function
        
    End Class
    
End Class
