// DrabeNix uses CalvaFen.NVar as its own NVar, including the internal working fields
// (aData, sPopTitle, sText) its NExtract, NFile and NVerify share.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("DrabeNix")]
