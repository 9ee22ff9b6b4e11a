Namespace My.Resources

  ''' <summary>
  ''' The sign-in window's art, under the names it uses. The art is missing: every image is a blank
  ''' placeholder.
  ''' </summary>
  Friend Module Resources

    Friend ReadOnly Property Colapsar() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property ColapsarBrilhante() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property Entrar() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property EntrarBrilhante() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property ERP_2012_Painel_Colapsado() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property ERP_2012_Painel_Expandido() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property Expandir() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property ExpandirBrilhante() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property Fechar() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property FecharBrilhante() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property

    Friend ReadOnly Property Login() As System.Drawing.Bitmap
      Get
        Return New System.Drawing.Bitmap(1, 1)
      End Get
    End Property
  End Module
End Namespace
