CREATE TABLE Dabka (ID INTEGER PRIMARY KEY AUTOINCREMENT, Dabka_Name TEXT NOT NULL, Dabka_Picture TEXT,
  Dabka_Country TEXT, Dabka_Ryhthm TEXT, [Added time] TEXT, [Added by] TEXT);
CREATE TABLE Dabka_Comments (C_ID INTEGER PRIMARY KEY AUTOINCREMENT, C_Title TEXT, C_Text TEXT, C_Writer TEXT,
  C_Date TEXT, Dabka_fkID INTEGER REFERENCES Dabka(ID));
CREATE TABLE Dabka_Likes (Dabka_fkID INTEGER REFERENCES Dabka(ID), UserName TEXT, Liketime TEXT);
CREATE TABLE Dabka_Rating (Dabka_fkID INTEGER REFERENCES Dabka(ID), Username TEXT, Rate INTEGER);
CREATE TABLE DabkaViewed (Dabka_fkID INTEGER REFERENCES Dabka(ID), UserName TEXT, view_date TEXT);
CREATE TABLE Tags (Tag_ID INTEGER PRIMARY KEY AUTOINCREMENT, Tag_Name TEXT NOT NULL);
CREATE TABLE DabkaTags (Dabka_fkID INTEGER REFERENCES Dabka(ID), Tags_fkID INTEGER REFERENCES Tags(Tag_ID));
CREATE TABLE SearchPhrases (S_Phrase TEXT, UserName TEXT);
CREATE TABLE TBL_Profile (UserName TEXT PRIMARY KEY, FirstName TEXT, LastName TEXT, UserPicture TEXT,
  Gender TEXT, DOB TEXT, Description TEXT);
CREATE TABLE Friend_Request (ID INTEGER PRIMARY KEY AUTOINCREMENT, FromUserName TEXT, ToUserName TEXT,
  RequestApproved TEXT);

INSERT INTO Dabka (Dabka_Name, Dabka_Picture, Dabka_Country, Dabka_Ryhthm, [Added time], [Added by]) VALUES
  ('Shamaliyya', 'dabka1.png', 'Palestine', 'Shamali', '2026-01-10 18:00:00', 'admin'),
  ('Karradiyya', 'dabka2.png', 'Jordan', 'Karadi', '2026-02-14 19:30:00', 'admin'),
  ('Sahja', 'dabka3.png', 'Lebanon', 'Sahja', '2026-03-21 20:15:00', 'admin');
INSERT INTO Tags (Tag_Name) VALUES ('Wedding'), ('Folk'), ('Line');
