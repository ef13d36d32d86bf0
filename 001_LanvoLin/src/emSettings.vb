''' <summary>
''' Eight named constants valued 0 to 7 in listed order, so reordering or inserting members
''' renumbers them.
''' </summary>
Public Enum emSettings
	CatalogID
	CatalogName
	CatalogOwnerID
	CatalogDefaultUnit
	DefaultCurrency
	SupportEmail
	PdaURL
	WapURL
End Enum
