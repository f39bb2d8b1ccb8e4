// Stand-in for the program's sign-in and registration service (ServiceRestApi talks to it).
// Registers accounts and signs them in; every account is answered as unpaid (access level 5).
// Usage: node server.js [port] [accounts file]   (binds to 127.0.0.1 only)
const http = require('http'), fs = require('fs'), os = require('os'), path = require('path'), crypto = require('crypto');
const port = Number(process.argv[2] || 5080);
const file = process.argv[3] || path.join(os.tmpdir(), 'signin-accounts.json');
const accounts = fs.existsSync(file) ? JSON.parse(fs.readFileSync(file, 'utf8')) : {};
const UNPAID = '5';
const hash = (salt, pw) => crypto.createHash('sha256').update(salt + pw).digest('hex');

function register(d) {
  const email = String(d.Email || '').trim().toLowerCase();
  if (!email.includes('@') || !d.Password || d.Password !== d.ConfirmPassword) return { Status: false, Rol: UNPAID, Message: 'Datos incompletos' };
  if (accounts[email]) return { Status: false, Rol: UNPAID, Message: 'El correo ya está registrado' };
  const salt = crypto.randomBytes(8).toString('hex');
  accounts[email] = { Email: d.Email.trim(), UserName: d.UserName, Name: d.Name, Profile: d.Profile, Phone: d.Phone, Salt: salt, Hash: hash(salt, d.Password) };
  fs.writeFileSync(file, JSON.stringify(accounts));
  return { Status: true, Rol: UNPAID, Message: 'Usuario creado' };
}

function signIn(d) {
  const a = accounts[String(d.Email || '').trim().toLowerCase()];
  if (!a || a.Hash !== hash(a.Salt, String(d.Password || ''))) return { Status: false, Rol: '', Message: 'Correo o contraseña incorrectos' };
  return { Status: true, Rol: UNPAID, Name: a.Name, UserName: a.UserName, Email: a.Email, Profile: a.Profile,
           Token: crypto.randomBytes(16).toString('hex'), Expire: new Date(Date.now() + 86400000).toISOString() };
}

http.createServer((req, res) => {
  let body = '';
  req.on('data', c => body += c);
  req.on('end', () => {
    let answer;
    try {
      const d = JSON.parse(body || '{}');
      if (req.method === 'POST' && req.url.endsWith('/registro')) answer = register(d);
      else if (req.method === 'POST' && req.url.endsWith('/ingreso')) answer = signIn(d);
    } catch (e) { answer = { Status: false, Rol: '', Message: 'Solicitud no válida' }; }
    res.writeHead(answer ? 200 : 404, { 'Content-Type': 'application/json; charset=utf-8' });
    res.end(JSON.stringify(answer || { Status: false, Rol: '', Message: 'No encontrado' }));
  });
}).listen(port, '127.0.0.1', () => console.log(`sign-in stand-in on http://127.0.0.1:${port}/api/`));
