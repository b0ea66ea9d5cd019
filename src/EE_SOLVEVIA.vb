' Names EEPROM addresses for crystal, modulation-balance and pulling values, and repeats the
' pulling addresses in an enum so that an enum value cast to Integer gives its address.
Option Strict Off
Option Explicit On

Module EE_SOLVEVIA
	
	Public Const EE_XtalDevFactor As Integer = 372
	''' <summary>
	''' Shares address 372 with EE_XtalDevFactor. The TX addresses step by two up to EE_ChannelFreq,
	''' so each field fits in two bytes before the next begins.
	''' </summary>
	Public Const EE_MODBAL_Pos_Pull As Integer = 372
	Public Const EE_MODBAL_Neg_Pull As Integer = 373
	Public Const EE_TX_R_NegPullFreq As Integer = 377
	Public Const EE_TX_N_NegPullFreq As Integer = 379
	Public Const EE_TX_R_CntrPullFreq As Integer = 381
	Public Const EE_TX_N_CntrPullFreq As Integer = 383
	Public Const EE_TX_R_PosPullFreq As Integer = 385
	Public Const EE_TX_N_PosPullFreq As Integer = 387
	Public Const EE_ChannelFreq As Integer = 389
	Public Const EE_TCVXO_NegPull As Integer = 469
	Public Const EE_TCVXO_PosPull As Integer = 471
	
	''' <summary>
	''' The EE addresses of the pulling values, by the names of the debug window's boxes.
	''' </summary>
	Public Enum ControlValues
		TX_R_NegPullFreq = EE_TX_R_NegPullFreq
		TX_N_NegPullFreq = EE_TX_N_NegPullFreq
		TX_R_CntrPullFreq = EE_TX_R_CntrPullFreq
		TX_N_CntrPullFreq = EE_TX_N_CntrPullFreq
		TX_R_PosPullFreq = EE_TX_R_PosPullFreq
		TX_N_PosPullFreq = EE_TX_N_PosPullFreq
		TCVXO_NegPull = EE_TCVXO_NegPull
		TCVXO_PosPull = EE_TCVXO_PosPull
	End Enum
End Module
