' Holds the settings for a run: a count kept as nkey, an epoch limit, scaling and tuning switches,
' and the column positions of the ID, target, key and value columns. Each value has a setter, a
' getter, a string getter built with Str, and a loader that parses text with Integer.Parse or
' Boolean.Parse. A bad string makes the loader throw rather than keep the old value. Call
' initialize to reuse an instance, since it resets every field.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' A position of -1 means the column has not been chosen; all four positions start there, and
''' initialize puts them back there.
''' </summary>
Public Class OptionData
    '因子数
    Private nkey As Integer = 0
    '反復数
    Private epoch_max As Integer = 1
    'scaling を行うかどうか
    Private scaling_flag As Boolean = True
    'tuning を行うかどうか
    Private tuning_flag As Boolean = True
    'ID列の位置
    Private id_pos As Integer = -1
    'target列の位置
    Private target_pos As Integer = -1
    'key列の位置
    Private key_pos As Integer = -1
    'value列の位置
    Private value_pos As Integer = -1

    ''' <summary>
    ''' The field declarations leave nkey at 0, but this sets nkey to ncol; every other field
    ''' returns to its declared default, so earlier settings are lost.
    ''' </summary>
    Public Sub initialize(ByVal ncol As Integer)
        nkey = ncol
        epoch_max = 1
        scaling_flag = True
        tuning_flag = True
        id_pos = -1
        target_pos = -1
        key_pos = -1
        value_pos = -1
    End Sub

    Public Sub set_nkey(ByVal n As Integer)
        nkey = n
    End Sub

    Public Function get_nkey() As Integer
        get_nkey = nkey
    End Function

    Public Function get_nkey_str() As String
        ' Str puts a leading space before a non-negative number, so an nkey of 5 gives " 5";
        ' Integer.Parse in load_nkey_from_str accepts that leading space.
        get_nkey_str = Str(get_nkey())
    End Function

    Public Sub load_nkey_from_str(ByVal s As String)
        set_nkey(Integer.Parse(s))
    End Sub

    Public Sub set_epoch_max(ByVal n As Integer)
        ' Zero or negative counts are ignored without an error, so epoch_max stays at least 1;
        ' calling set_epoch_max(0) after set_epoch_max(10) leaves 10.
        If (n > 0) Then
            epoch_max = n
        End If
    End Sub

    Public Sub load_epoch_max_from_str(ByVal s As String)
        ' Parsing comes before the range check, so non-numeric text throws, while "0" or "-3" is
        ' silently ignored.
        set_epoch_max(Integer.Parse(s))
    End Sub

    Public Function get_epoch_max() As Integer
        get_epoch_max = epoch_max
    End Function

    Public Function get_epoch_max_str() As String
        get_epoch_max_str = Str(get_epoch_max())
    End Function

    Public Sub set_scaling_flag()
        scaling_flag = True
    End Sub

    Public Sub reset_scaling_flag()
        scaling_flag = False
    End Sub

    Public Sub load_scaling_flag_from_str(ByVal s As String)
        ' Boolean.Parse accepts only True or False, in any letter case and with surrounding
        ' spaces; text such as 1 or 0 throws.
        scaling_flag = Boolean.Parse(s)
    End Sub

    Public Function get_scaling_flag() As Boolean
        get_scaling_flag = scaling_flag
    End Function

    Public Function get_scaling_flag_str() As String
        get_scaling_flag_str = Str(get_scaling_flag())
    End Function

    Public Sub set_tuning_flag()
        tuning_flag = True
    End Sub

    Public Sub reset_tuning_flag()
        tuning_flag = False
    End Sub

    Public Sub load_tuning_flag_from_str(ByVal s As String)
        tuning_flag = Boolean.Parse(s)
    End Sub

    Public Function get_tuning_flag() As Boolean
        get_tuning_flag = tuning_flag
    End Function

    Public Function get_tuning_flag_str() As String
        get_tuning_flag_str = Str(tuning_flag)
    End Function

    Public Sub set_id_pos(ByVal pos As Integer)
        id_pos = pos
    End Sub

    Public Function get_id_pos() As Integer
        get_id_pos = id_pos
    End Function

    Public Function get_id_pos_str() As String
        get_id_pos_str = Str(get_id_pos())
    End Function

    Public Sub load_id_pos(ByVal s As String)
        ' There is no range check, so any integer is stored, including -1 for unset.
        set_id_pos(Integer.Parse(s))
    End Sub
    Public Sub set_target_pos(ByVal pos As Integer)
        target_pos = pos
    End Sub

    Public Function get_target_pos() As Integer
        get_target_pos = target_pos
    End Function

    Public Function get_target_pos_str() As String
        get_target_pos_str = Str(get_target_pos())
    End Function

    Public Sub load_target_pos(ByVal s As String)
        set_target_pos(Integer.Parse(s))
    End Sub
    Public Sub set_key_pos(ByVal pos As Integer)
        key_pos = pos
    End Sub

    Public Function get_key_pos() As Integer
        get_key_pos = key_pos
    End Function

    Public Function get_key_pos_str() As String
        get_key_pos_str = Str(get_key_pos())
    End Function

    Public Sub load_key_pos(ByVal s As String)
        set_key_pos(Integer.Parse(s))
    End Sub

    Public Sub set_value_pos(ByVal pos As Integer)
        value_pos = pos
    End Sub

    Public Function get_value_pos() As Integer
        get_value_pos = value_pos
    End Function

    Public Function get_value_pos_str() As String
        get_value_pos_str = Str(get_value_pos())
    End Function

    Public Sub load_value_pos(ByVal s As String)
        set_value_pos(Integer.Parse(s))
    End Sub

    Public Sub show()
        Dim s As String
        ' Only nkey, epoch_max and the two flags are shown; the four column positions are left
        ' out.
        s = "nkey:" + Str(nkey) + vbCrLf + "epoch_max: " + Str(epoch_max) + vbCrLf + "scaling_flag: " + Str(scaling_flag) + vbCrLf + "tuning_flag: " + Str(tuning_flag) + vbCrLf
        MsgBox(s)
    End Sub
End Class
