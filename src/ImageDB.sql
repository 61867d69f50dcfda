-- The ImageDB schema: one row for each sample screen.
--   category  the category code that the main window's lists pick (Form, Menu, Butn, ...)
--   FileName  the name the picture takes in Temp, by which ＶＢへの取込 finds the record again
--   Memo1     the file of the sample that ＶＢの実行 opens
--   Memo2     the listing order within the category
--   Memo3     the folder the sample is unpacked into
--   BinData   a zip holding the picture as TempFig.jpg
--   VBP       a zip of the sample's source files
CREATE TABLE imagenet9 (
    category TEXT,
    FileName TEXT,
    Memo1 TEXT,
    Memo2 TEXT,
    Memo3 TEXT,
    BinData BLOB,
    VBP BLOB
);
