// Stand-in mail server: a local SMTP sink for tries and tests (the program's SendMail sends to it).
// Keeps each message it receives as a .eml file in DIR. Usage: node server.js [port] [dir]  (127.0.0.1 only)
const net = require('net'), fs = require('fs'), os = require('os'), path = require('path');
const port = Number(process.argv[2] || 2525);
const dir = process.argv[3] || path.join(os.tmpdir(), 'mailsink');
fs.mkdirSync(dir, { recursive: true });
let count = 0;

net.createServer(sock => {
  let buf = '', data = null;
  const say = s => sock.write(s + '\r\n');
  say('220 127.0.0.1 ESMTP sink');
  sock.on('data', chunk => {
    buf += chunk.toString('utf8');
    let i;
    while ((i = buf.indexOf('\r\n')) >= 0) {
      const line = buf.slice(0, i); buf = buf.slice(i + 2);
      if (data !== null) {
        if (line === '.') {
          fs.writeFileSync(path.join(dir, `${Date.now()}-${++count}.eml`), data.join('\r\n'));
          data = null; say('250 OK');
        } else data.push(line.startsWith('..') ? line.slice(1) : line);
        continue;
      }
      const cmd = line.slice(0, 4).toUpperCase();
      if (cmd === 'EHLO' || cmd === 'HELO') say('250 127.0.0.1');
      else if (cmd === 'DATA') { data = []; say('354 End data with <CR><LF>.<CR><LF>'); }
      else if (cmd === 'QUIT') { say('221 Bye'); sock.end(); }
      else say('250 OK');
    }
  });
  sock.on('error', () => {});
}).listen(port, '127.0.0.1', () => console.log(`mail sink on 127.0.0.1:${port}, messages in ${dir}`));
