-- The site's database: the membership table Mono's SqliteMembershipProvider uses, the profile store and the site's own tables
CREATE TABLE Users (pId TEXT PRIMARY KEY, Username TEXT NOT NULL, ApplicationName TEXT NOT NULL, Email TEXT, Comment TEXT,
  Password TEXT, PasswordQuestion TEXT, PasswordAnswer TEXT, IsApproved INTEGER, LastActivityDate DATETIME, LastLoginDate DATETIME,
  LastPasswordChangedDate DATETIME, CreationDate DATETIME, IsOnLine INTEGER, IsLockedOut INTEGER, LastLockedOutDate DATETIME,
  FailedPasswordAttemptCount INTEGER, FailedPasswordAttemptWindowStart DATETIME, FailedPasswordAnswerAttemptCount INTEGER,
  FailedPasswordAnswerAttemptWindowStart DATETIME, UNIQUE (Username, ApplicationName));
CREATE TABLE ProfileValue (UserName TEXT NOT NULL, Name TEXT NOT NULL, Value TEXT, PRIMARY KEY (UserName, Name));

-- SiteID 2 is this site; StatusID 2 is a promotion open for redemption, 1 one that has ended
CREATE TABLE Promotion (PromotionID INTEGER PRIMARY KEY, Name TEXT NOT NULL, SiteID INTEGER NOT NULL, StatusID INTEGER NOT NULL);
CREATE TABLE VehicleYear (YearID INTEGER PRIMARY KEY);
CREATE TABLE VehicleMake (MakeID INTEGER PRIMARY KEY, Name TEXT NOT NULL);
CREATE TABLE VehicleModel (ModelID INTEGER PRIMARY KEY, MakeID INTEGER NOT NULL REFERENCES VehicleMake, YearID INTEGER NOT NULL REFERENCES VehicleYear, Name TEXT NOT NULL);
CREATE TABLE SurveyQuestion (PromotionID INTEGER NOT NULL REFERENCES Promotion, Number INTEGER NOT NULL, Text TEXT NOT NULL, PRIMARY KEY (PromotionID, Number));
CREATE TABLE SurveyAnswer (PromotionID INTEGER NOT NULL, Number INTEGER NOT NULL, Value INTEGER NOT NULL, Text TEXT NOT NULL, PRIMARY KEY (PromotionID, Number, Value));
CREATE TABLE Member (IdentifierID INTEGER PRIMARY KEY, LoginName TEXT NOT NULL UNIQUE,
  FirstName TEXT NOT NULL DEFAULT '', LastName TEXT NOT NULL DEFAULT '', Address TEXT NOT NULL DEFAULT '', ApartmentSuite TEXT NOT NULL DEFAULT '',
  City TEXT NOT NULL DEFAULT '', State TEXT NOT NULL DEFAULT '', Zip TEXT NOT NULL DEFAULT '', Phone TEXT NOT NULL DEFAULT '');
CREATE TABLE Cart (CartID INTEGER PRIMARY KEY, IdentifierID INTEGER NOT NULL REFERENCES Member, PromotionID INTEGER NOT NULL REFERENCES Promotion,
  OptIn INTEGER NOT NULL, CreateUser TEXT NOT NULL, CreateDate DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP);
CREATE TABLE CartAnswer (CartID INTEGER NOT NULL REFERENCES Cart, Number INTEGER NOT NULL, SelectedValue INTEGER NOT NULL);

INSERT INTO Promotion VALUES (1, 'Spring Tire Rebate', 2, 2), (2, 'Winter Tire Bonus Card', 2, 2), (3, 'Last Fall Rebate', 2, 1), (4, 'Dealer Fleet Offer', 3, 2);
INSERT INTO VehicleYear VALUES (2024), (2025), (2026);
INSERT INTO VehicleMake VALUES (1, 'Ford'), (2, 'Honda'), (3, 'Toyota');
INSERT INTO VehicleModel VALUES (1, 1, 2026, 'F-150'), (2, 1, 2026, 'Escape'), (3, 2, 2026, 'Civic'), (4, 2, 2026, 'CR-V'),
  (5, 3, 2025, 'Camry'), (6, 3, 2025, 'RAV4'), (7, 1, 2025, 'Mustang'), (8, 2, 2024, 'Accord'), (9, 3, 2024, 'Corolla');

-- Questions 4 to 12 for each promotion; 12 is the check box list
INSERT INTO SurveyQuestion VALUES
  (1, 4, 'Are Garromex tires on your vehicle now?'), (1, 5, 'When do you expect to buy tires again?'), (1, 6, 'How many vehicles are in your household?'),
  (1, 7, 'What is your age?'), (1, 8, 'How many years do you keep a vehicle?'), (1, 9, 'How many tires did you buy?'),
  (1, 10, 'What tire brand did you have before?'), (1, 11, 'How did you hear about this rebate?'), (1, 12, 'What mattered most when you chose your tires?'),
  (2, 4, 'Did your vehicle come with Garromex tires?'), (2, 5, 'When will you buy your next winter tires?'), (2, 6, 'How many vehicles do you drive in winter?'),
  (2, 7, 'Your age group'), (2, 8, 'How long have you owned this vehicle?'), (2, 9, 'How many winter tires did you buy?'),
  (2, 10, 'Which winter tire brand did you use before?'), (2, 11, 'Where did you learn of the bonus card?'), (2, 12, 'Why did you choose winter tires?');
INSERT INTO SurveyAnswer VALUES
  (1, 4, 1, 'Yes'), (1, 4, 2, 'No'), (1, 5, 1, 'Within a year'), (1, 5, 2, 'In 1 to 3 years'), (1, 5, 3, 'Not for 3 years or more'),
  (1, 6, 1, 'One'), (1, 6, 2, 'Two'), (1, 6, 3, 'Three or more'), (1, 7, 1, 'Under 35'), (1, 7, 2, '35 to 54'), (1, 7, 3, '55 or older'),
  (1, 8, 1, 'Under 3 years'), (1, 8, 2, '3 to 6 years'), (1, 8, 3, 'Over 6 years'), (1, 9, 2, 'Two'), (1, 9, 4, 'Four'),
  (1, 10, 1, 'Garromex'), (1, 10, 2, 'Another brand'), (1, 11, 1, 'Television'), (1, 11, 2, 'My dealer'), (1, 11, 3, 'The web'),
  (1, 12, 1, 'Price'), (1, 12, 2, 'Tread life'), (1, 12, 3, 'Wet grip'), (1, 12, 4, 'The rebate'),
  (2, 4, 1, 'Yes'), (2, 4, 2, 'No'), (2, 5, 1, 'Next winter'), (2, 5, 2, 'In two winters or later'),
  (2, 6, 1, 'One'), (2, 6, 2, 'Two or more'), (2, 7, 1, 'Under 40'), (2, 7, 2, '40 or older'),
  (2, 8, 1, 'Under 2 years'), (2, 8, 2, '2 years or more'), (2, 9, 2, 'Two'), (2, 9, 4, 'Four'),
  (2, 10, 1, 'Garromex'), (2, 10, 2, 'Another brand'), (2, 10, 3, 'None before'), (2, 11, 1, 'Radio'), (2, 11, 2, 'My dealer'),
  (2, 12, 1, 'Snow'), (2, 12, 2, 'Ice'), (2, 12, 3, 'Safety'), (2, 12, 4, 'The bonus card');
