Namespace My.Resources

  ' The project's resources, from My Project/Resources.resx.
  Friend Module Resources

    Friend ReadOnly Property SelteNex_Help() As String
      Get
        Return New Global.System.Resources.ResourceManager("SelteNex.Resources", GetType(Resources).Assembly).GetString("SelteNex_Help")
      End Get
    End Property

  End Module

End Namespace
